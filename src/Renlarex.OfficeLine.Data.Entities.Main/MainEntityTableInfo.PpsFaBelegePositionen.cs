/*
 * Describes one database table to the schema layer: it gives each of its 98 columns a name, an
 * ordinal, flags, a length and a CLR type. The static method starts from a named TableInfo and
 * adds the columns strictly in ordinal order, then returns the filled object. Nothing is cached or
 * shared between calls, so each caller gets a separate map. The flag arguments are positional
 * booleans with no names at the call site. Any edit therefore has to keep every argument in its
 * slot, or the call will still compile but describe the column differently.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main
{
  using System;
  using Renlarex.OfficeLine.Data.Schema;

  public partial class MainEntityTableInfo :
    IEntityTableInfoProvider,
    ITableInfoProvider
  {
    /// <summary>
    /// Builds the column map for ELBELORPpsFaBelegePositionen. Each call passes the column name, then
    /// its ordinal, a set of flags, the length, and the CLR type. The ordinals run 0 to 97 without
    /// gaps, in the same order as the calls, so a new column takes the next free ordinal at the
    /// end. Renumbering existing entries would shift every position after it.
    /// </summary>
    public static ITableInfo GetInfoPpsFaBelegePositionen()
    {
      // A new TableInfo is created on every call and holds no state from earlier calls, so
      // changing the returned map affects only that caller. The table name here has to match the
      // stored table exactly, because the column entries below are attached to this one object.
      ITableInfo tableInfo = new TableInfo("ELBELORPpsFaBelegePositionen", true, true);
      // BelPosID is the only column whose fifth boolean after the length is true. It shares the
      // second boolean after the length with BelID and Mandant, which are the only three columns
      // with that flag set.
      tableInfo.AddColumn("BelPosID", 0, false, 0, false, true, false, false, true, false, false, false, typeof(int));
      // BelID has the same flags as BelPosID except the fifth boolean after the length, which is
      // false here. Comparing the two lines shows which single slot sets BelPosID apart.
      tableInfo.AddColumn("BelID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
      // Mandant is the only column with the sixth boolean after the length set. It is also one of
      // the few columns whose first boolean after the length is false.
      tableInfo.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(short));
      // From Position on, most columns set the first boolean after the length to true and leave
      // the rest false. The exceptions are the short and decimal columns IstEinmalmenge,
      // IstFixtermin, IstCadFixPos, KapazAnzahlMax, MindestmengeAG and Aktiv, plus Timestamp.
      tableInfo.AddColumn("Position", 3, false, 0, true, false, false, false, false, false, false, false, typeof(short));
      tableInfo.AddColumn("BelIDNachfolger", 4, false, 0, true, false, false, false, false, false, false, false, typeof(int));
      // String columns pass their maximum length in the fourth argument, for example 2 here and 31
      // for RessourceNummer. Numeric and date columns pass 0 in that slot.
      tableInfo.AddColumn("RessourceTyp", 5, false, 2, true, false, false, false, false, false, false, false, typeof(string));
      tableInfo.AddColumn("RessourceNummer", 6, false, 31, true, false, false, false, false, false, false, false, typeof(string));
      tableInfo.AddColumn("ArbeitsgangNummer", 7, false, 50, true, false, false, false, false, false, false, false, typeof(string));
      tableInfo.AddColumn("Matchcode", 8, false, 50, true, false, false, false, false, false, false, false, typeof(string));
      // Dimensionstext is a string with length 0 and the only column whose last boolean is set.
      // Because of that, the usual rule that a string carries a positive length does not apply to
      // it.
      tableInfo.AddColumn("Dimensionstext", 9, false, 0, true, false, false, false, false, false, false, true, typeof(string));
      // Menge is a decimal, and MengeNKS directly after it is an int. Both keep the first boolean
      // after the length set, like the other columns in this run.
      tableInfo.AddColumn("Menge", 10, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
      tableInfo.AddColumn("MengeNKS", 11, false, 0, true, false, false, false, false, false, false, false, typeof(int));
      tableInfo.AddColumn("MengeBerechnung", 12, false, 50, true, false, false, false, false, false, false, false, typeof(string));
      tableInfo.AddColumn("MengeDimensionen", 13, false, 50, true, false, false, false, false, false, false, false, typeof(string));
      tableInfo.AddColumn("Umrechnungsfaktor", 14, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
      // IstEinmalmenge passes false in the first boolean after the length, unlike the decimal and
      // string columns around it. IstFixtermin, IstCadFixPos and Aktiv follow the same pattern.
      tableInfo.AddColumn("IstEinmalmenge", 15, false, 0, false, false, false, false, false, false, false, false, typeof(short));
      // Each time value here is paired with a 13-character text column placed just before it, for
      // example Ruestzeittext at 16 with Ruestzeit at 17. Transportzeit at 62–63 follows the same
      // order.
      tableInfo.AddColumn("Ruestzeittext", 16, false, 13, true, false, false, false, false, false, false, false, typeof(string));
      tableInfo.AddColumn("Ruestzeit", 17, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
      tableInfo.AddColumn("Stueckzeittext", 18, false, 13, true, false, false, false, false, false, false, false, typeof(string));
      tableInfo.AddColumn("Stueckzeit", 19, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
      tableInfo.AddColumn("Pufferzeittext", 20, false, 13, true, false, false, false, false, false, false, false, typeof(string));
      tableInfo.AddColumn("Pufferzeit", 21, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
      tableInfo.AddColumn("Ueberlappungzeittext", 22, false, 13, true, false, false, false, false, false, false, false, typeof(string));
      tableInfo.AddColumn("Ueberlappungzeit", 23, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
      tableInfo.AddColumn("Ueberlappungmenge", 24, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
      tableInfo.AddColumn("Preis", 25, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
      tableInfo.AddColumn("Lagermengeneinheit", 26, false, 5, true, false, false, false, false, false, false, false, typeof(string));
      tableInfo.AddColumn("Sollmenge", 27, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
      tableInfo.AddColumn("Fertigungmenge", 28, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
      tableInfo.AddColumn("Istmenge", 29, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));

      // These four columns map to DateTime with length 0. Each Soll column is followed by its Ist
      // counterpart, in the order start, then end.
      tableInfo.AddColumn("Sollstarttermin", 30, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
      tableInfo.AddColumn("Iststarttermin", 31, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
      tableInfo.AddColumn("Sollendtermin", 32, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
      tableInfo.AddColumn("Istendtermin", 33, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
      // IstFixtermin is a short with the first boolean after the length false, the same as
      // IstEinmalmenge at ordinal 15.
      tableInfo.AddColumn("IstFixtermin", 34, false, 0, false, false, false, false, false, false, false, false, typeof(short));

      tableInfo.AddColumn("SollRuestzeit", 35, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
      tableInfo.AddColumn("IstRuestzeit", 36, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
      tableInfo.AddColumn("SollStueckzeit", 37, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
      tableInfo.AddColumn("IstStueckzeit", 38, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));

      tableInfo.AddColumn("Status", 39, false, 0, true, false, false, false, false, false, false, false, typeof(short));
      tableInfo.AddColumn("AenderungsIndex", 40, false, 0, true, false, false, false, false, false, false, false, typeof(short));
      // Aenderungskennzeichen is limited to one character, and AusfuehrungsArt at 49 and
      // AusfuehrungsArtAG at 64 are declared the same way. Their values must therefore fit in a
      // single character.
      tableInfo.AddColumn("Aenderungskennzeichen", 41, false, 1, true, false, false, false, false, false, false, false, typeof(string));

      tableInfo.AddColumn("SollArbeitsplatzkostenRuesten", 42, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
      tableInfo.AddColumn("SollArbeitsplatzkostenBetrieb", 43, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
      tableInfo.AddColumn("SollLohnkostenRuesten", 44, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
      tableInfo.AddColumn("SollLohnkostenBetrieb", 45, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
      tableInfo.AddColumn("SollEinzelpreis", 46, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
      // WKz is a three-character string column that sits between the planned-cost decimals and
      // Bestellmenge.
      tableInfo.AddColumn("WKz", 47, false, 3, true, false, false, false, false, false, false, false, typeof(string));
      tableInfo.AddColumn("Bestellmenge", 48, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
      tableInfo.AddColumn("AusfuehrungsArt", 49, false, 1, true, false, false, false, false, false, false, false, typeof(string));

      tableInfo.AddColumn("IstEinlastungTermin", 50, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
      tableInfo.AddColumn("IstBestelltTermin", 51, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
      tableInfo.AddColumn("IstGeliefertTermin", 52, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
      // This run of decimals mirrors the Soll cost columns at ordinals 42 to 45, in the same
      // order. IstGesamtpreis at 57 takes the place that SollEinzelpreis holds at 46.
      tableInfo.AddColumn("IstArbeitsplatzkostenRuesten", 53, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
      tableInfo.AddColumn("IstArbeitsplatzkostenBetrieb", 54, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
      tableInfo.AddColumn("IstLohnkostenRuesten", 55, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
      tableInfo.AddColumn("IstLohnkostenBetrieb", 56, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
      tableInfo.AddColumn("IstGesamtpreis", 57, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));

      // PositionExtern is an int with two 9-character string columns after it. A separate
      // 11-character string, PositionExternAnzeige, is added much later at ordinal 93.
      tableInfo.AddColumn("PositionExtern", 58, false, 0, true, false, false, false, false, false, false, false, typeof(int));
      tableInfo.AddColumn("PositionExternPraefix", 59, false, 9, true, false, false, false, false, false, false, false, typeof(string));
      tableInfo.AddColumn("PositionExternSuffix", 60, false, 9, true, false, false, false, false, false, false, false, typeof(string));

      tableInfo.AddColumn("Lieferausgangsmenge", 61, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));

      tableInfo.AddColumn("Transportzeittext", 62, false, 13, true, false, false, false, false, false, false, false, typeof(string));
      tableInfo.AddColumn("Transportzeit", 63, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
      tableInfo.AddColumn("AusfuehrungsArtAG", 64, false, 1, true, false, false, false, false, false, false, false, typeof(string));

      tableInfo.AddColumn("AuspraegungID", 65, false, 0, true, false, false, false, false, false, false, false, typeof(int));
      tableInfo.AddColumn("PlatzID", 66, false, 0, true, false, false, false, false, false, false, false, typeof(int));

      tableInfo.AddColumn("BelPosIDRessourcenliste", 67, false, 0, true, false, false, false, false, false, false, false, typeof(int));
      tableInfo.AddColumn("Materialteileart", 68, false, 3, true, false, false, false, false, false, false, false, typeof(string));
      tableInfo.AddColumn("Schwundart", 69, false, 5, true, false, false, false, false, false, false, false, typeof(string));
      tableInfo.AddColumn("Schwund", 70, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));

      // IstCadFixPos is another short with the first boolean after the length false, like
      // IstEinmalmenge and IstFixtermin.
      tableInfo.AddColumn("IstCadFixPos", 71, false, 0, false, false, false, false, false, false, false, false, typeof(short));

      tableInfo.AddColumn("Planzeit", 72, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
      tableInfo.AddColumn("Ueberlappungtyp", 73, false, 1, true, false, false, false, false, false, false, false, typeof(string));
      tableInfo.AddColumn("Ueberlappungprozent", 74, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
      tableInfo.AddColumn("Bedarfstermin", 75, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
      // Planzeittext has the same 13-character length as the other time texts. Unlike them, it
      // comes after its value column Planzeit at 72, with three columns in between.
      tableInfo.AddColumn("Planzeittext", 76, false, 13, true, false, false, false, false, false, false, false, typeof(string));

      tableInfo.AddColumn("PositionCAD", 77, false, 20, true, false, false, false, false, false, false, false, typeof(string));

      tableInfo.AddColumn("BelPosIdAP", 78, false, 0, true, false, false, false, false, false, false, false, typeof(int));
      tableInfo.AddColumn("RessourcenummerAP", 79, false, 50, true, false, false, false, false, false, false, false, typeof(string));

      tableInfo.AddColumn("Anzahl", 80, false, 0, true, false, false, false, false, false, false, false, typeof(int));

      tableInfo.AddColumn("FormelID", 81, false, 20, true, false, false, false, false, false, false, false, typeof(string));
      // DIM1 to DIM3 are three decimals that follow FormelID, a 20-character string. Their
      // ordinals 82 to 84 are consecutive.
      tableInfo.AddColumn("DIM1", 82, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
      tableInfo.AddColumn("DIM2", 83, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
      tableInfo.AddColumn("DIM3", 84, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));

      tableInfo.AddColumn("Projektlager", 85, false, 0, true, false, false, false, false, false, false, false, typeof(int));
      tableInfo.AddColumn("Fremdfertiger", 86, false, 20, true, false, false, false, false, false, false, false, typeof(string));
      tableInfo.AddColumn("Leistungsgrad", 87, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
      tableInfo.AddColumn("BdeTerminalId", 88, false, 20, true, false, false, false, false, false, false, false, typeof(string));
      tableInfo.AddColumn("BdeMitarbeiter", 89, false, 20, true, false, false, false, false, false, false, false, typeof(string));

      tableInfo.AddColumn("PKonfigPosID", 90, false, 0, true, false, false, false, false, false, false, false, typeof(int));

      // RessourceTypAg is declared as short, while RessourceTyp at ordinal 5 is a two-character
      // string. Code that reads both must handle them as different CLR types.
      tableInfo.AddColumn("RessourceTypAg", 91, false, 0, true, false, false, false, false, false, false, false, typeof(short));
      tableInfo.AddColumn("RessourceNummerAg", 92, false, 31, true, false, false, false, false, false, false, false, typeof(string));
      tableInfo.AddColumn("PositionExternAnzeige", 93, false, 11, true, false, false, false, false, false, false, false, typeof(string));

      // The three short and decimal columns in this block pass false in the first boolean after
      // the length, like the other flag-style columns above.
      tableInfo.AddColumn("KapazAnzahlMax", 94, false, 0, false, false, false, false, false, false, false, false, typeof(short));
      tableInfo.AddColumn("MindestmengeAG", 95, false, 0, false, false, false, false, false, false, false, false, typeof(decimal));
      tableInfo.AddColumn("Aktiv", 96, false, 0, false, false, false, false, false, false, false, false, typeof(short));

      // Timestamp is the only column with the boolean before the length set to true. It is also
      // the only one with the fourth boolean after the length set and the only one typed as
      // byte[]. As the last ordinal, 97, it sits directly before the next free position, 98.
      tableInfo.AddColumn("Timestamp", 97, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
      // The map is returned with all 98 columns added, and no check is made here that the ordinals
      // match the call order.
      return tableInfo;
    }
  }
}
