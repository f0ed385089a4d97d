using Renlarex.OfficeLine.Data.Schema;
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    /// <summary>
    /// Definiert die Tabellenschemadaten für die Entities von Main.
    /// </summary>
    public partial class MainEntityTableInfo : IEntityTableInfoProvider, ITableInfoProvider
    {
		/// <summary>
		/// Gibt das Schema für tELBELORPrintBelegKopfVK zurück.
		/// </summary>
		/// <returns>Das Schema</returns>
		public static ITableInfo GetInfoTempPrintBelegKopfVK()
		{
			// The second and third constructor arguments are true for every table in this file, so
			// a new temp table built by copying this method keeps the same settings unless they
			// are changed on purpose.
			ITableInfo info = new TableInfo("tELBELORPrintBelegKopfVK", true, true);
			// ConnID, InfodruckId and InfodruckDatum share one flag pattern: fifth argument false,
			// sixth argument true. Every temp print table in this file repeats that pattern, so a
			// new key-like column should copy it rather than the pattern of the data columns.
			info.AddColumn(nameof(TempPrintBelegKopfVK.ConnID), TempPrintBelegKopfVK.C_idxConnID, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
			// InfodruckId and InfodruckDatum repeat in every table here, so rows from different
			// tables of the same print run are matched through ConnID, InfodruckId and
			// InfodruckDatum together.
			info.AddColumn(nameof(TempPrintBelegKopfVK.InfodruckId), TempPrintBelegKopfVK.C_idxInfodruckId, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
			info.AddColumn(nameof(TempPrintBelegKopfVK.InfodruckDatum), TempPrintBelegKopfVK.C_idxInfodruckDatum, false, 0, false, true, false, false, false, false, false, false, typeof(System.DateTime));
			// From here on, data columns switch to fifth argument true and sixth false, which is
			// the opposite of the three leading columns. Moving a column between the two groups
			// changes the flag pattern it must carry.
			info.AddColumn(nameof(TempPrintBelegKopfVK.BelID), TempPrintBelegKopfVK.C_idxBelID, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
			info.AddColumn(nameof(TempPrintBelegKopfVK.VorID), TempPrintBelegKopfVK.C_idxVorID, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
			info.AddColumn(nameof(TempPrintBelegKopfVK.A0Empfaenger), TempPrintBelegKopfVK.C_idxA0Empfaenger, false, 20, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn(nameof(TempPrintBelegKopfVK.Belegart), TempPrintBelegKopfVK.C_idxBelegart, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn(nameof(TempPrintBelegKopfVK.Belegnummer), TempPrintBelegKopfVK.C_idxBelegnummer, false, 20, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn(nameof(TempPrintBelegKopfVK.Belegdatum), TempPrintBelegKopfVK.C_idxBelegdatum, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
			// String columns with length 0 always have the last flag set to true, as here. Columns
			// with a fixed length such as 20 or 50 keep it false. A string column changed to
			// length 0 should follow the same rule.
			info.AddColumn(nameof(TempPrintBelegKopfVK.Anschrift), TempPrintBelegKopfVK.C_idxAnschrift, false, 0, true, false, false, false, false, false, false, true, typeof(System.String));
			info.AddColumn(nameof(TempPrintBelegKopfVK.Anschrift2), TempPrintBelegKopfVK.C_idxAnschrift2, false, 0, true, false, false, false, false, false, false, true, typeof(System.String));
			info.AddColumn(nameof(TempPrintBelegKopfVK.Anschrift2Text), TempPrintBelegKopfVK.C_idxAnschrift2Text, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn(nameof(TempPrintBelegKopfVK.Anschrift3), TempPrintBelegKopfVK.C_idxAnschrift3, false, 0, true, false, false, false, false, false, false, true, typeof(System.String));
			info.AddColumn(nameof(TempPrintBelegKopfVK.Anschrift3Text), TempPrintBelegKopfVK.C_idxAnschrift3Text, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn(nameof(TempPrintBelegKopfVK.Lieferanschrift), TempPrintBelegKopfVK.C_idxLieferanschrift, false, 0, true, false, false, false, false, false, false, true, typeof(System.String));
			info.AddColumn(nameof(TempPrintBelegKopfVK.Zwischensumme), TempPrintBelegKopfVK.C_idxZwischensumme, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			info.AddColumn(nameof(TempPrintBelegKopfVK.ZwischensummeEuro), TempPrintBelegKopfVK.C_idxZwischensummeEuro, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			info.AddColumn(nameof(TempPrintBelegKopfVK.Rabatt1), TempPrintBelegKopfVK.C_idxRabatt1, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			info.AddColumn(nameof(TempPrintBelegKopfVK.Rabatt2), TempPrintBelegKopfVK.C_idxRabatt2, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			info.AddColumn(nameof(TempPrintBelegKopfVK.Rabatt3), TempPrintBelegKopfVK.C_idxRabatt3, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			info.AddColumn(nameof(TempPrintBelegKopfVK.Rabattbetrag1), TempPrintBelegKopfVK.C_idxRabattbetrag1, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			info.AddColumn(nameof(TempPrintBelegKopfVK.Rabattbetrag2), TempPrintBelegKopfVK.C_idxRabattbetrag2, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			info.AddColumn(nameof(TempPrintBelegKopfVK.Rabattbetrag3), TempPrintBelegKopfVK.C_idxRabattbetrag3, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			info.AddColumn(nameof(TempPrintBelegKopfVK.Rabattbasis1), TempPrintBelegKopfVK.C_idxRabattbasis1, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			info.AddColumn(nameof(TempPrintBelegKopfVK.Rabattbasis2), TempPrintBelegKopfVK.C_idxRabattbasis2, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			info.AddColumn(nameof(TempPrintBelegKopfVK.Rabattbasis3), TempPrintBelegKopfVK.C_idxRabattbasis3, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			info.AddColumn(nameof(TempPrintBelegKopfVK.Bruttobetrag), TempPrintBelegKopfVK.C_idxBruttobetrag, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			info.AddColumn(nameof(TempPrintBelegKopfVK.IGSteuerfreitext), TempPrintBelegKopfVK.C_idxIGSteuerfreitext, false, 0, true, false, false, false, false, false, false, true, typeof(System.String));
			info.AddColumn(nameof(TempPrintBelegKopfVK.Kopftext), TempPrintBelegKopfVK.C_idxKopftext, false, 0, true, false, false, false, false, false, false, true, typeof(System.String));
			info.AddColumn(nameof(TempPrintBelegKopfVK.KopftextRTF), TempPrintBelegKopfVK.C_idxKopftextRTF, false, 0, true, false, false, false, false, false, false, true, typeof(System.String));
			// KopftextIstRichtext has its fifth argument false, unlike the text columns around it.
			// It describes whether Kopftext/KopftextRTF is the content used, and it is stored as
			// Int16 rather than bool.
			info.AddColumn(nameof(TempPrintBelegKopfVK.KopftextIstRichtext), TempPrintBelegKopfVK.C_idxKopftextIstRichtext, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
			info.AddColumn(nameof(TempPrintBelegKopfVK.Adresskopf), TempPrintBelegKopfVK.C_idxAdresskopf, false, 255, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn(nameof(TempPrintBelegKopfVK.Gueltigkeitsdauer), TempPrintBelegKopfVK.C_idxGueltigkeitsdauer, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
			info.AddColumn(nameof(TempPrintBelegKopfVK.Versandart), TempPrintBelegKopfVK.C_idxVersandart, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn(nameof(TempPrintBelegKopfVK.Lieferbedingung), TempPrintBelegKopfVK.C_idxLieferbedingung, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn(nameof(TempPrintBelegKopfVK.Bezug), TempPrintBelegKopfVK.C_idxBezug, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn(nameof(TempPrintBelegKopfVK.Referenzzeichen), TempPrintBelegKopfVK.C_idxReferenzzeichen, false, 80, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn(nameof(TempPrintBelegKopfVK.Referenznummer), TempPrintBelegKopfVK.C_idxReferenznummer, false, 80, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn(nameof(TempPrintBelegKopfVK.UStID), TempPrintBelegKopfVK.C_idxUStID, false, 255, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn(nameof(TempPrintBelegKopfVK.Bearbeiter), TempPrintBelegKopfVK.C_idxBearbeiter, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
			// EUUStID allows only 15 characters, while UStID and EUSteuernummer allow 255. Values
			// moved between these columns can be too long for EUUStID.
			info.AddColumn(nameof(TempPrintBelegKopfVK.EUUStID), TempPrintBelegKopfVK.C_idxEUUStID, false, 15, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn(nameof(TempPrintBelegKopfVK.Infodruck), TempPrintBelegKopfVK.C_idxInfodruck, false, 20, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn(nameof(TempPrintBelegKopfVK.RabattText1), TempPrintBelegKopfVK.C_idxRabattText1, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn(nameof(TempPrintBelegKopfVK.RabattText2), TempPrintBelegKopfVK.C_idxRabattText2, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn(nameof(TempPrintBelegKopfVK.RabattText3), TempPrintBelegKopfVK.C_idxRabattText3, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn(nameof(TempPrintBelegKopfVK.ProzentVon), TempPrintBelegKopfVK.C_idxProzentVon, false, 10, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn(nameof(TempPrintBelegKopfVK.Nettosumme), TempPrintBelegKopfVK.C_idxNettosumme, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			info.AddColumn(nameof(TempPrintBelegKopfVK.NettosummeEuro), TempPrintBelegKopfVK.C_idxNettosummeEuro, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			// This column is registered by a literal name and a literal index 48 instead of nameof
			// and a C_idx constant. Renaming a member or renumbering the entity's index constants
			// will not update it, so 48 must be kept in step with the neighbouring C_idx values by
			// hand.
			info.AddColumn("Wkz", 48, false, 5, true, false, false, false, false, false, false, false, typeof(System.String));
			// Lieferschein sits between the two literal-index columns Wkz (48) and WkzEuro (50).
			// Its C_idx constant has to fit that gap, or the column positions collide.
			info.AddColumn(nameof(TempPrintBelegKopfVK.Lieferschein), TempPrintBelegKopfVK.C_idxLieferschein, false, 20, true, false, false, false, false, false, false, false, typeof(System.String));
			// Like Wkz, this column uses a hard-coded name and index 50, which must match the
			// position the entity uses for WkzEuro. The nameof/constant pair protects the other
			// columns but not this one.
			info.AddColumn("WkzEuro", 50, false, 5, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn(nameof(TempPrintBelegKopfVK.BruttobetragEuro), TempPrintBelegKopfVK.C_idxBruttobetragEuro, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			info.AddColumn(nameof(TempPrintBelegKopfVK.EntsprichtText), TempPrintBelegKopfVK.C_idxEntsprichtText, false, 20, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn(nameof(TempPrintBelegKopfVK.Vorgangsnummer), TempPrintBelegKopfVK.C_idxVorgangsnummer, false, 30, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn(nameof(TempPrintBelegKopfVK.Telefon), TempPrintBelegKopfVK.C_idxTelefon, false, 64, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn(nameof(TempPrintBelegKopfVK.Telefax), TempPrintBelegKopfVK.C_idxTelefax, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn(nameof(TempPrintBelegKopfVK.Rechnungsempfaenger), TempPrintBelegKopfVK.C_idxRechnungsempfaenger, false, 20, true, false, false, false, false, false, false, false, typeof(System.String));
			// Rechnungsadresse is an Int32, not a string, although the neighbouring address-like
			// columns are strings. Code that fills it must write a number.
			info.AddColumn(nameof(TempPrintBelegKopfVK.Rechnungsadresse), TempPrintBelegKopfVK.C_idxRechnungsadresse, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
			info.AddColumn(nameof(TempPrintBelegKopfVK.Archivtext), TempPrintBelegKopfVK.C_idxArchivtext, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
			// RabattAbsolut1 to RabattAbsolut3 are Int16 flags, one per discount slot. They pair
			// with Rabatt1/Rabattbetrag1/Rabattbasis1/RabattText1 through the same digit, so the
			// three groups of discount columns must stay aligned by number.
			info.AddColumn(nameof(TempPrintBelegKopfVK.RabattAbsolut1), TempPrintBelegKopfVK.C_idxRabattAbsolut1, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			info.AddColumn(nameof(TempPrintBelegKopfVK.RabattAbsolut2), TempPrintBelegKopfVK.C_idxRabattAbsolut2, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			info.AddColumn(nameof(TempPrintBelegKopfVK.RabattAbsolut3), TempPrintBelegKopfVK.C_idxRabattAbsolut3, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			// Projektnummer allows 31 characters, and Vorgangsnummer allows 30.
			info.AddColumn(nameof(TempPrintBelegKopfVK.Projektnummer), TempPrintBelegKopfVK.C_idxProjektnummer, false, 31, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn(nameof(TempPrintBelegKopfVK.Schlussrechnung), TempPrintBelegKopfVK.C_idxSchlussrechnung, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			info.AddColumn(nameof(TempPrintBelegKopfVK.ZwischensummeDiff), TempPrintBelegKopfVK.C_idxZwischensummeDiff, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			info.AddColumn(nameof(TempPrintBelegKopfVK.ZwischensummeDiffEuro), TempPrintBelegKopfVK.C_idxZwischensummeDiffEuro, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			info.AddColumn(nameof(TempPrintBelegKopfVK.Steuernummer), TempPrintBelegKopfVK.C_idxSteuernummer, false, 255, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn(nameof(TempPrintBelegKopfVK.KundenSteuerNr), TempPrintBelegKopfVK.C_idxKundenSteuerNr, false, 20, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn(nameof(TempPrintBelegKopfVK.ZwischensumOhneAZR), TempPrintBelegKopfVK.C_idxZwischensumOhneAZR, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			info.AddColumn(nameof(TempPrintBelegKopfVK.ZwischensumOhneAZRDiff), TempPrintBelegKopfVK.C_idxZwischensumOhneAZRDiff, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			info.AddColumn(nameof(TempPrintBelegKopfVK.WSBestellNr), TempPrintBelegKopfVK.C_idxWSBestellNr, false, 255, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn(nameof(TempPrintBelegKopfVK.WSKdNr), TempPrintBelegKopfVK.C_idxWSKdNr, false, 255, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn(nameof(TempPrintBelegKopfVK.WSEmail), TempPrintBelegKopfVK.C_idxWSEmail, false, 255, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn(nameof(TempPrintBelegKopfVK.WSNettobetrag), TempPrintBelegKopfVK.C_idxWSNettobetrag, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			info.AddColumn(nameof(TempPrintBelegKopfVK.WSBruttobetrag), TempPrintBelegKopfVK.C_idxWSBruttobetrag, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			// Belegkennzeichen allows 3 characters.
			info.AddColumn(nameof(TempPrintBelegKopfVK.Belegkennzeichen), TempPrintBelegKopfVK.C_idxBelegkennzeichen, false, 3, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn(nameof(TempPrintBelegKopfVK.EUSteuernummer), TempPrintBelegKopfVK.C_idxEUSteuernummer, false, 255, true, false, false, false, false, false, false, false, typeof(System.String));
			// Timestamp is the only column with the third argument and the eighth argument true,
			// and its type is Byte[]. Every table in this file ends with it in the same form, so a
			// new table should end with an identical line.
			info.AddColumn(nameof(TempPrintBelegKopfVK.Timestamp), TempPrintBelegKopfVK.C_idxTimestamp, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
			return info;
		}
		/// <summary>
		/// Gibt das Schema für tELBELORPrintCharge zurück.
		/// </summary>
		/// <returns>Das Schema</returns>
		public static ITableInfo GetInfoTempPrintCharge()
		{
			ITableInfo info = new TableInfo("tELBELORPrintCharge", true, true);
			info.AddColumn(nameof(TempPrintCharge.ConnID), TempPrintCharge.C_idxConnID, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
			// ID is Int16 here and in the other detail tables, so one print run can number at most
			// 32767 rows per table before the value overflows.
			info.AddColumn(nameof(TempPrintCharge.ID), TempPrintCharge.C_idxID, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int16));
			info.AddColumn(nameof(TempPrintCharge.InfodruckId), TempPrintCharge.C_idxInfodruckId, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
			info.AddColumn(nameof(TempPrintCharge.InfodruckDatum), TempPrintCharge.C_idxInfodruckDatum, false, 0, false, true, false, false, false, false, false, false, typeof(System.DateTime));
			info.AddColumn(nameof(TempPrintCharge.Charge), TempPrintCharge.C_idxCharge, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn(nameof(TempPrintCharge.Menge), TempPrintCharge.C_idxMenge, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			info.AddColumn(nameof(TempPrintCharge.ME), TempPrintCharge.C_idxME, false, 10, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn(nameof(TempPrintCharge.MengeNKS), TempPrintCharge.C_idxMengeNKS, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			// Verfallsdatum is stored as a string of up to 100 characters, not as a DateTime. The
			// value is written as already formatted text and is not sorted or compared as a date.
			info.AddColumn(nameof(TempPrintCharge.Verfallsdatum), TempPrintCharge.C_idxVerfallsdatum, false, 100, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn(nameof(TempPrintCharge.Timestamp), TempPrintCharge.C_idxTimestamp, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
			return info;
		}
		/// <summary>
		/// Gibt das Schema für tELBELORPrintFusstext zurück.
		/// </summary>
		/// <returns>Das Schema</returns>
		public static ITableInfo GetInfoTempPrintFusstext()
		{
			ITableInfo info = new TableInfo("tELBELORPrintFusstext", true, true);
			info.AddColumn(nameof(TempPrintFusstext.ConnID), TempPrintFusstext.C_idxConnID, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
			info.AddColumn(nameof(TempPrintFusstext.ID), TempPrintFusstext.C_idxID, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int16));
			info.AddColumn(nameof(TempPrintFusstext.InfodruckId), TempPrintFusstext.C_idxInfodruckId, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
			info.AddColumn(nameof(TempPrintFusstext.InfodruckDatum), TempPrintFusstext.C_idxInfodruckDatum, false, 0, false, true, false, false, false, false, false, false, typeof(System.DateTime));
			// Fusstext and FusstextRTF are both unbounded strings. FusstextIstRichtext says which
			// of the two the print uses, following the same scheme as Kopftext in the document
			// header.
			info.AddColumn(nameof(TempPrintFusstext.Fusstext), TempPrintFusstext.C_idxFusstext, false, 0, true, false, false, false, false, false, false, true, typeof(System.String));
			info.AddColumn(nameof(TempPrintFusstext.FusstextRTF), TempPrintFusstext.C_idxFusstextRTF, false, 0, true, false, false, false, false, false, false, true, typeof(System.String));
			info.AddColumn(nameof(TempPrintFusstext.FusstextIstRichtext), TempPrintFusstext.C_idxFusstextIstRichtext, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
			info.AddColumn(nameof(TempPrintFusstext.Timestamp), TempPrintFusstext.C_idxTimestamp, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
			return info;
		}
		/// <summary>
		/// Gibt das Schema für tELBELORPrintLieferadressen zurück.
		/// </summary>
		/// <returns>Das Schema</returns>
		public static ITableInfo GetInfoTempPrintLieferadressen()
		{
			ITableInfo info = new TableInfo("tELBELORPrintLieferadressen", true, true);
			info.AddColumn(nameof(TempPrintLieferadressen.ConnID), TempPrintLieferadressen.C_idxConnID, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
			info.AddColumn(nameof(TempPrintLieferadressen.ID), TempPrintLieferadressen.C_idxID, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int16));
			info.AddColumn(nameof(TempPrintLieferadressen.InfodruckId), TempPrintLieferadressen.C_idxInfodruckId, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
			info.AddColumn(nameof(TempPrintLieferadressen.InfodruckDatum), TempPrintLieferadressen.C_idxInfodruckDatum, false, 0, false, true, false, false, false, false, false, false, typeof(System.DateTime));
			info.AddColumn(nameof(TempPrintLieferadressen.Belegart), TempPrintLieferadressen.C_idxBelegart, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn(nameof(TempPrintLieferadressen.BelegnummerFormatiert), TempPrintLieferadressen.C_idxBelegnummerFormatiert, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn(nameof(TempPrintLieferadressen.Lieferanschrift), TempPrintLieferadressen.C_idxLieferanschrift, false, 0, true, false, false, false, false, false, false, true, typeof(System.String));
			// PrintHeader is an Int16 with the fifth argument false, so every row must carry a
			// value.
			info.AddColumn(nameof(TempPrintLieferadressen.PrintHeader), TempPrintLieferadressen.C_idxPrintHeader, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
			info.AddColumn(nameof(TempPrintLieferadressen.Timestamp), TempPrintLieferadressen.C_idxTimestamp, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
			return info;
		}
		/// <summary>
		/// Gibt das Schema für tELBELORPrintLieferinfo zurück.
		/// </summary>
		/// <returns>Das Schema</returns>
		public static ITableInfo GetInfoTempPrintLieferinfo()
		{
			ITableInfo info = new TableInfo("tELBELORPrintLieferinfo", true, true);
			info.AddColumn(nameof(TempPrintLieferinfo.ConnID), TempPrintLieferinfo.C_idxConnID, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
			info.AddColumn(nameof(TempPrintLieferinfo.ID), TempPrintLieferinfo.C_idxID, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int16));
			info.AddColumn(nameof(TempPrintLieferinfo.InfodruckId), TempPrintLieferinfo.C_idxInfodruckId, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
			info.AddColumn(nameof(TempPrintLieferinfo.InfodruckDatum), TempPrintLieferinfo.C_idxInfodruckDatum, false, 0, false, true, false, false, false, false, false, false, typeof(System.DateTime));
			info.AddColumn(nameof(TempPrintLieferinfo.Belegart), TempPrintLieferinfo.C_idxBelegart, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn(nameof(TempPrintLieferinfo.BelegnummerFormatiert), TempPrintLieferinfo.C_idxBelegnummerFormatiert, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn(nameof(TempPrintLieferinfo.Menge), TempPrintLieferinfo.C_idxMenge, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			info.AddColumn(nameof(TempPrintLieferinfo.MengeNKS), TempPrintLieferinfo.C_idxMengeNKS, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			// Mengeneinheit allows 5 characters here, while ME in tELBELORPrintCharge allows 10. A
			// unit longer than 5 characters fits one table but not the other.
			info.AddColumn(nameof(TempPrintLieferinfo.Mengeneinheit), TempPrintLieferinfo.C_idxMengeneinheit, false, 5, true, false, false, false, false, false, false, false, typeof(System.String));
			// Lieferdatum is a 20-character string rather than a DateTime, so it holds display
			// text and not a date value.
			info.AddColumn(nameof(TempPrintLieferinfo.Lieferdatum), TempPrintLieferinfo.C_idxLieferdatum, false, 20, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn(nameof(TempPrintLieferinfo.Timestamp), TempPrintLieferinfo.C_idxTimestamp, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
			return info;
		}
		/// <summary>
		/// Gibt das Schema für tELBELORPrintMain zurück.
		/// </summary>
		/// <returns>Das Schema</returns>
		public static ITableInfo GetInfoTempPrintMain()
		{
			// tELBELORPrintMain holds only the print position type, the running sum and layout
			// flags. The values to print per position are kept in the other temp tables, which
			// share the same ConnID and Infodruck columns.
			ITableInfo info = new TableInfo("tELBELORPrintMain", true, true);
			info.AddColumn(nameof(TempPrintMain.ConnID), TempPrintMain.C_idxConnID, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
			info.AddColumn(nameof(TempPrintMain.ID), TempPrintMain.C_idxID, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int16));
			info.AddColumn(nameof(TempPrintMain.InfodruckId), TempPrintMain.C_idxInfodruckId, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
			info.AddColumn(nameof(TempPrintMain.InfodruckDatum), TempPrintMain.C_idxInfodruckDatum, false, 0, false, true, false, false, false, false, false, false, typeof(System.DateTime));
			info.AddColumn(nameof(TempPrintMain.PrintPosType), TempPrintMain.C_idxPrintPosType, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			// lfdSumme is added with a literal name and literal index 5 rather than nameof and a
			// TempPrintMain constant. The index has to be kept in step with the TempPrintMain
			// C_idx values by hand, and a rename of the entity member is not caught here.
			info.AddColumn("lfdSumme", 5, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			// Seitenumbruch and Anzahlung are Int16 values with the fifth argument false, the same
			// as the *IstRichtext and PrintHeader columns. Code that writes them must supply a
			// value instead of leaving them empty.
			info.AddColumn(nameof(TempPrintMain.Seitenumbruch), TempPrintMain.C_idxSeitenumbruch, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
			info.AddColumn(nameof(TempPrintMain.Anzahlung), TempPrintMain.C_idxAnzahlung, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
			info.AddColumn(nameof(TempPrintMain.Timestamp), TempPrintMain.C_idxTimestamp, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
			return info;
		}
		/// <summary>
		/// Gibt das Schema für tELBELORPrintPJRechnungen zurück.
		/// </summary>
		/// <returns>Das Schema</returns>
		public static ITableInfo GetInfoTempPrintPJRechnungen()
		{
			// Net and gross amounts each have a Euro column next to them, and Wkz/WkzEuro give the
			// currency codes of up to 5 characters for the two sets of values.
			ITableInfo info = new TableInfo("tELBELORPrintPJRechnungen", true, true);
			info.AddColumn(nameof(TempPrintPJRechnungen.ConnID), TempPrintPJRechnungen.C_idxConnID, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
			info.AddColumn(nameof(TempPrintPJRechnungen.ID), TempPrintPJRechnungen.C_idxID, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int16));
			info.AddColumn(nameof(TempPrintPJRechnungen.InfodruckId), TempPrintPJRechnungen.C_idxInfodruckId, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
			info.AddColumn(nameof(TempPrintPJRechnungen.InfodruckDatum), TempPrintPJRechnungen.C_idxInfodruckDatum, false, 0, false, true, false, false, false, false, false, false, typeof(System.DateTime));
			// Infotyp is an Int16 code. PJInfotypText holds its printable text of up to 80
			// characters, so the two columns are written together.
			info.AddColumn(nameof(TempPrintPJRechnungen.Infotyp), TempPrintPJRechnungen.C_idxInfotyp, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			info.AddColumn(nameof(TempPrintPJRechnungen.Belegbezeichnung), TempPrintPJRechnungen.C_idxBelegbezeichnung, false, 100, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn(nameof(TempPrintPJRechnungen.Belegnummer), TempPrintPJRechnungen.C_idxBelegnummer, false, 20, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn(nameof(TempPrintPJRechnungen.Belegdatum), TempPrintPJRechnungen.C_idxBelegdatum, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
			// EntsprichtText allows 30 characters here but only 20 in tELBELORPrintBelegKopfVK.
			// Text copied from this table to the header must fit the shorter length.
			info.AddColumn(nameof(TempPrintPJRechnungen.EntsprichtText), TempPrintPJRechnungen.C_idxEntsprichtText, false, 30, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn(nameof(TempPrintPJRechnungen.Netto), TempPrintPJRechnungen.C_idxNetto, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			info.AddColumn(nameof(TempPrintPJRechnungen.NettoEuro), TempPrintPJRechnungen.C_idxNettoEuro, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			info.AddColumn(nameof(TempPrintPJRechnungen.Brutto), TempPrintPJRechnungen.C_idxBrutto, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			info.AddColumn(nameof(TempPrintPJRechnungen.BruttoEuro), TempPrintPJRechnungen.C_idxBruttoEuro, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			info.AddColumn(nameof(TempPrintPJRechnungen.Wkz), TempPrintPJRechnungen.C_idxWkz, false, 5, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn(nameof(TempPrintPJRechnungen.WkzEuro), TempPrintPJRechnungen.C_idxWkzEuro, false, 5, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn(nameof(TempPrintPJRechnungen.PJInfotypText), TempPrintPJRechnungen.C_idxPJInfotypText, false, 80, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn(nameof(TempPrintPJRechnungen.Timestamp), TempPrintPJRechnungen.C_idxTimestamp, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
			return info;
		}
		/// <summary>
		/// Gibt das Schema für tELBELORPrintPJRechnungenSteuer zurück.
		/// </summary>
		/// <returns>Das Schema</returns>
		public static ITableInfo GetInfoTempPrintPJRechnungenSteuer()
		{
			ITableInfo info = new TableInfo("tELBELORPrintPJRechnungenSteuer", true, true);
			info.AddColumn(nameof(TempPrintPJRechnungenSteuer.ConnID), TempPrintPJRechnungenSteuer.C_idxConnID, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
			info.AddColumn(nameof(TempPrintPJRechnungenSteuer.ID), TempPrintPJRechnungenSteuer.C_idxID, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int16));
			// PrintPosID and Steuercode carry the same flag pattern as ConnID and the Infodruck
			// columns. Together with ID, this table has more columns in that leading group than
			// the other tables, so a tax row is identified by the print position and the tax code
			// as well.
			info.AddColumn(nameof(TempPrintPJRechnungenSteuer.PrintPosID), TempPrintPJRechnungenSteuer.C_idxPrintPosID, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
			info.AddColumn(nameof(TempPrintPJRechnungenSteuer.Steuercode), TempPrintPJRechnungenSteuer.C_idxSteuercode, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int16));
			info.AddColumn(nameof(TempPrintPJRechnungenSteuer.InfodruckId), TempPrintPJRechnungenSteuer.C_idxInfodruckId, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
			info.AddColumn(nameof(TempPrintPJRechnungenSteuer.InfodruckDatum), TempPrintPJRechnungenSteuer.C_idxInfodruckDatum, false, 0, false, true, false, false, false, false, false, false, typeof(System.DateTime));
			// Each tax value comes in a pair, the base currency and a Euro variant, as in the
			// invoice table. Both members of a pair have to be filled together so the printed
			// breakdown matches.
			info.AddColumn(nameof(TempPrintPJRechnungenSteuer.Steuersatz), TempPrintPJRechnungenSteuer.C_idxSteuersatz, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			info.AddColumn(nameof(TempPrintPJRechnungenSteuer.Steuerbasis), TempPrintPJRechnungenSteuer.C_idxSteuerbasis, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			info.AddColumn(nameof(TempPrintPJRechnungenSteuer.SteuerbasisEuro), TempPrintPJRechnungenSteuer.C_idxSteuerbasisEuro, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			info.AddColumn(nameof(TempPrintPJRechnungenSteuer.Steuerbetrag), TempPrintPJRechnungenSteuer.C_idxSteuerbetrag, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			info.AddColumn(nameof(TempPrintPJRechnungenSteuer.SteuerbetragEuro), TempPrintPJRechnungenSteuer.C_idxSteuerbetragEuro, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			// ProzentVon is 10 characters, as in the document header. The same text can be written
			// to both tables without being cut.
			info.AddColumn(nameof(TempPrintPJRechnungenSteuer.ProzentVon), TempPrintPJRechnungenSteuer.C_idxProzentVon, false, 10, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn(nameof(TempPrintPJRechnungenSteuer.Steuertext), TempPrintPJRechnungenSteuer.C_idxSteuertext, false, 100, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn(nameof(TempPrintPJRechnungenSteuer.SteuertextEuro), TempPrintPJRechnungenSteuer.C_idxSteuertextEuro, false, 100, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn(nameof(TempPrintPJRechnungenSteuer.Timestamp), TempPrintPJRechnungenSteuer.C_idxTimestamp, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
			return info;
		}
	}
}
