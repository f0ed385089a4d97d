/*
 * Builds display strings from the database behind the MainDevice and from all-users property
 * values, with every query filtered by the mandant id passed to the constructor. One text is a
 * document number made of a year, a separator and a zero-padded number. FormatBelegnummer can
 * first replace the caller's year and number with the values stored for a document id, writing
 * them back through its ref parameters. The other text lists an article's variant characteristics.
 * It checks a license option, reads the variant key and its characteristic count, then runs one
 * query per characteristic, using translated texts only when rows exist for the requested
 * language.
 */
using System;
using System.Data;
using System.Text;
using System.Globalization;

using Renlarex.Core.Tools;
using Renlarex.OfficeLine.Shared;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Devices;

namespace Renlarex.OfficeLine.Engine
{
    /// <summary>
    /// Stellt standardisierte Funktionalität für Anwendungen bereit.
    /// </summary>
    public class WawiMethods
    {
        #region Felder
        /// <summary>
        /// Supplies the all-users property values read here: the separator setting, the padding
        /// width and the default language that GetArtikelVariantenText compares against.
        /// </summary>
        private readonly PropertyManager _propertyManager;
        private readonly MainDevice _device;

        /// <summary>
        /// Bound as the Mandant parameter or formatted into every query and lookup condition in
        /// this class.
        /// </summary>
        private readonly short _mandantId;
        #endregion

        #region Konstruktoren
        public WawiMethods(MainDevice device, short mandantId, PropertyManager propertyManager)
        {
            _device = device;
            _mandantId = mandantId;

            _propertyManager = propertyManager;
        }
        #endregion

        /// <summary>
        /// Liefert das für Belegnummern gültige Trennzeichen.
        /// </summary>
        public string TrennzeichenBelegnummer
        {
            get
            {
                // Maps the converted value of property 408 to a separator: 0 gives "-", 1 gives
                // "/", 2 gives a space and 3 gives an empty string. With 3, year and number are
                // written directly next to each other. Any other value falls back to "-", the same
                // as 0.
                switch (ConversionHelper.ToInt16(_propertyManager.PropertiesAllUsers.GetValue(408, 0, 0)))
                {
                    case 0:
                        return "-";

                    case 1:
                        return "/";

                    case 2:
                        return " ";

                    case 3:
                        return "";
                }
                return "-";
            }
        }

        /// <summary>
        /// Erzeugt eine standardisierte Belegnummer-Repräsentation.
        /// </summary>
        /// <param name="belegJahr">Belegjahr des laufenden Datensatzes</param>
        /// <param name="belegNummer">Belegnummer des laufenden Datensatzes</param>
        /// <returns>Standardisierte Belegnummer-Repräsentation.</returns>
        public string FormatBelegnummer(ref short belegJahr, ref int belegNummer)
        {
            // Passes belegId 0, so no database lookup runs and the ref arguments come back
            // unchanged.
            return this.FormatBelegnummer(ref belegJahr, ref belegNummer, 0);
        }

        /// <summary>
        /// Formats year, separator and padded number. A non-zero belegId first overwrites both ref
        /// arguments with the year and number stored in KHKVKBelege for that id. If no row is
        /// found, both are set to 0, so the caller always sees the values that were formatted.
        /// </summary>
        public string FormatBelegnummer(ref short belegJahr, ref int belegNummer, int belegId)
        {
            // The value of property 402 is used as the count of zeros in a custom numeric format.
            // For example, 5 gives "00000", which turns 42 into "00042". Longer numbers are not
            // cut. A value of 0 gives an empty format, which .NET treats as general formatting, so
            // the number is printed without padding.
            short nks = ConversionHelper.ToInt16(_propertyManager.PropertiesAllUsers.GetValue(402, 0, 0));

            string format = new string('0', nks);
            string sepr = TrennzeichenBelegnummer;

            // wenn belegId angegeben ist, dann die dazu gültige Belegnummer aus dem datenbestand holen...
            if (belegId != 0)
            {
                IGenericCommand cmd = this._device.GenericConnection.CreateSqlStringCommand();

                // Only the first row returned by the reader is used.
                cmd.CommandText = "SELECT Belegjahr, Belegnummer FROM KHKVKBelege WHERE Mandant=@Mandant AND BelID=@BelegID";
                cmd.AppendInParameter("Mandant", typeof(short), this._mandantId);
                cmd.AppendInParameter("BelegID", typeof(int), belegId);

                using (IGenericReader reader = cmd.ExecuteReader())
                {
                    // ... wenn gefunden, mit der ermittelten Belegnummer überschreiben...
                    if (reader.Read())
                    {
                        belegJahr = reader.GetInt16("Belegjahr");
                        belegNummer = reader.GetInt32("Belegnummer");
                    }
                    else
                    {
                        // ... wenn nicht gefunden, für die Rückgabe auf 0 setzen!
                        belegJahr = 0;
                        // A missing document is then rendered with zeros. For example, with "-"
                        // and padding 5 the result is "0-00000".
                        belegNummer = 0;
                    }
                }
            }

            // InvariantCulture keeps the digits independent of the current culture.
            return belegJahr.ToString(CultureInfo.InvariantCulture) + sepr + belegNummer.ToString(format, CultureInfo.InvariantCulture);
        }

        /// <summary>
        /// Erzeugt eine standardisierte Belegnummer-Repräsentation für EK Belege (Add-on).
        /// </summary>
        public string FormatBelegnummerEK(short belegJahr, int belegnummer)
        {
            // The value parameters are passed on by ref, so only local copies can be changed.
            // Since belegId is 0, no lookup runs anyway.
            return FormatBelegnummer(ref belegJahr, ref belegnummer, 0);
        }

        /// <summary>
        /// Liest die Varianten eines Artikels aus
        /// </summary>
        /// <param name="auspraegungId">Auspraegungs-Id der Variante</param> 
        /// <param name="textType">Darstellungsweise</param>
        /// <returns>Variantenbeschreibung</returns>
        public string GetArtikelVariantenText(int auspraegungId, ArtikelVariantenTextType textType)
        {
            // An empty artikelnummer only matters when auspraegungId is 0. An empty sprache turns
            // off translated texts.
            return GetArtikelVariantenText(auspraegungId, textType, string.Empty, string.Empty);
        }

        /// <summary>
        /// Liest den Artikelvarianten-Text eines Artikels aus.
        /// </summary>
        /// <param name="auspraegungId">Auspraegungs-Id des Artikels.</param>
        /// <param name="textType">Darstellungsweise.</param>
        /// <param name="artikelnummer">Artikelnummer bei Grundartikel.</param>
        /// <returns>Artikelvarianten-Text.</returns>
        public string GetArtikelVariantenText(int auspraegungId, ArtikelVariantenTextType textType, string artikelnummer)
        {
            return GetArtikelVariantenText(auspraegungId, textType, artikelnummer, string.Empty);
        }

        /// <summary>
        /// Liest den Artikelvarianten-Text eines Artikels aus.
        /// </summary>
        /// <param name="auspraegungId">Auspraegungs-Id des Artikels.</param>
        /// <param name="textType">Darstellungsweise.</param>
        /// <param name="artikelnummer">Artikelnummer bei Grundartikel.</param>
        /// <param name="sprache">Sprache.</param>
        /// <returns>Artikelvarianten-Text.</returns>
        public string GetArtikelVariantenText(int auspraegungId, ArtikelVariantenTextType textType, string artikelnummer, string sprache)
        {
            // Without the variant license option, the method returns an empty string before
            // running any query.
            if (!Renlarex.Licensing.OfficeLine.LicenseService.LicenseInfo.OptionAvailable(Renlarex.Licensing.OfficeLine.LicenseOptionsWawi.Varianten))
                return string.Empty;

            // For auspraegungId 0, the Variante column of the article row is looked up by article
            // number. A non-empty value makes the article a base article, and the resource text is
            // returned. Otherwise processing continues with id 0.
            if (auspraegungId == 0
                && !string.IsNullOrEmpty(_device.Lookup.GetString("Variante", "KHKArtikel", string.Format(_device.QueryParameterFormatter, "Artikelnummer={0} AND Mandant={1}", artikelnummer, _mandantId))))
            {
                return Properties.Resources.Grundartikel;
            }

            // Stays 0 when the first query finds no row. The loop is then skipped and the method
            // returns an empty string.
            short validAuspraegungCount = 0;
            string variant = string.Empty;
            bool useTranslated = false;
            StringBuilder sb;

            StringBuilder retval = new StringBuilder(string.Empty);

            // Variante ermitteln
            IGenericCommand cmd = this._device.GenericConnection.CreateSqlStringCommand();

            // Joins the variant with its characteristic row to get the number of characteristics
            // (Auspraegungen) and the variant key that the translation check needs.
            cmd.CommandText = @"SELECT KHKVarianten.Auspraegungen, KHKVarianten.Variante 
                                    FROM KHKVarianten INNER JOIN KHKVariantenAuspraegungen 
                                    ON KHKVarianten.Variante=KHKVariantenAuspraegungen.Variante 
                                    AND KHKVarianten.Mandant=KHKVariantenAuspraegungen.Mandant 
                                    WHERE AuspraegungID=@AuspraegungId 
                                    AND KHKVarianten.Mandant=@Mandant  
                                    AND KHKVariantenAuspraegungen.Mandant=@Mandant";

            cmd.AppendInParameter("AuspraegungId", typeof(int), auspraegungId);
            cmd.AppendInParameter("Mandant", typeof(short), _mandantId);

            using (IGenericReader reader = cmd.ExecuteReader())
            {
                if (reader.Read())
                {
                    validAuspraegungCount = reader.GetInt16(0);
                    variant = reader.GetString(1);
                }
            }

            // Translated texts are considered only when a language is given and it differs,
            // ignoring case, from the all-users language.
            if (!string.IsNullOrEmpty(sprache)
                && !StringHelper.EqualsIgnCase(sprache, _propertyManager.PropertiesAllUsers.Sprache))
            {
                string whereBed = string.Format(_device.QueryParameterFormatter, "AuspraegungID={0} AND Mandant={1} AND Sprache={2}", auspraegungId, _mandantId, sprache);
                if (_device.Lookup.RowExists("AuspraegungID", "KHKVariantenAuspraegungenTexte", whereBed))
                {
                    // Translated texts are used only if both the characteristic texts and the
                    // variant texts exist in that language.
                    whereBed = string.Format(_device.QueryParameterFormatter, "Variante={0} AND Mandant={1} AND Sprache={2}", variant, _mandantId, sprache);
                    if (_device.Lookup.RowExists("Variante", "KHKVariantenTexte", whereBed))
                        useTranslated = true;
                }
            }

            // abfrage der einzelnen Ausprägungen
            for (int i = 1; i <= validAuspraegungCount; i++)
            {
                // Each pass builds and runs its own command for characteristic i, which counts
                // from 1 up to the count read above.
                if (useTranslated)
                {
                    sb = new StringBuilder();
                    // The column numbers come from i, so the query reads Auspraegung1,
                    // Auspraegung2 and so on. The aliases let the reader take value and title from
                    // columns 0 and 1 in every pass.
                    sb.AppendFormat("SELECT KHKVariantenAuspraegungenTexte.Auspraegung{0} AS Auspraegung,", i);
                    sb.AppendFormat("KHKVariantenTexte.BezAuspraegung{0} AS BezAuspraegung", i);
                    sb.Append(@" FROM KHKVarianten 
                                                    INNER JOIN KHKVariantenAuspraegungen
                                                        ON KHKVarianten.Variante=KHKVariantenAuspraegungen.Variante
                                                            AND KHKVarianten.Mandant=KHKVariantenAuspraegungen.Mandant
                                                            AND KHKVariantenAuspraegungen.AuspraegungID=@AuspraegungID
                                                    INNER JOIN KHKVariantenAuspraegungenTexte
                                                        ON KHKVariantenAuspraegungenTexte.AuspraegungID=KHKVariantenAuspraegungen.AuspraegungID
                                                            AND KHKVariantenAuspraegungenTexte.Mandant=KHKVariantenAuspraegungen.Mandant
                                                            AND KHKVariantenAuspraegungenTexte.Sprache=@Sprache
                                                    INNER JOIN KHKVariantenTexte
                                                        ON KHKVariantenTexte.Variante=KHKVarianten.Variante
                                                            AND KHKVariantenTexte.Mandant=KHKVarianten.Mandant
                                                            AND KHKVariantenTexte.Sprache=@Sprache
                                                            AND KHKVarianten.Mandant=@Mandant
                                                            AND KHKVariantenAuspraegungen.Mandant=@Mandant
                                                            AND KHKVariantenAuspraegungenTexte.Mandant=@Mandant
                                                            AND KHKVariantenTexte.Mandant=@Mandant");

                    // Replaces cmd with a new command for this pass. Parameter names match the
                    // placeholders in the built SQL.
                    cmd = _device.GenericConnection.CreateSqlStringCommand(sb.ToString());
                    cmd.AppendInParameter("AuspraegungID", typeof(int), auspraegungId);
                    cmd.AppendInParameter("Sprache", typeof(string), sprache);
                    cmd.AppendInParameter("Mandant", typeof(short), _mandantId);
                }
                else
                {
                    sb = new StringBuilder();
                    sb.AppendFormat("SELECT Auspraegung{0} AS Auspraegung,", i);
                    sb.AppendFormat("BezAuspraegung{0} AS BezAuspraegung", i);
                    sb.Append(@" FROM KHKVarianten 
                                                    INNER JOIN KHKVariantenAuspraegungen
                                                        ON KHKVarianten.Variante=KHKVariantenAuspraegungen.Variante
                                                            AND KHKVarianten.Mandant=KHKVariantenAuspraegungen.Mandant
                                                WHERE AuspraegungID=@AuspraegungID
                                                    AND KHKVarianten.Mandant=@Mandant
                                                    AND KHKVariantenAuspraegungen.Mandant=@Mandant");

                    cmd = _device.GenericConnection.CreateSqlStringCommand(sb.ToString());
                    cmd.AppendInParameter("AuspraegungID", typeof(int), auspraegungId);
                    cmd.AppendInParameter("Mandant", typeof(short), _mandantId);
                }

                using (IGenericReader reader = cmd.ExecuteReader())
                {
                    // Only the first row is read. When no row is found, nothing is appended for
                    // this characteristic.
                    if (reader.Read())
                    {
                        switch (textType)
                        {
                            // Appends values only, with "; " between them and no separator after
                            // the last one. Values "Rot" and "XL" give "Rot; XL".
                            case ArtikelVariantenTextType.TextOnly:
                                retval.Append(reader.GetString(0));
                                retval.Append(i < validAuspraegungCount ? "; " : string.Empty);
                                break;
                            // Appends "title: value" pairs separated by "; ", for example "Farbe:
                            // Rot; Größe: XL".
                            case ArtikelVariantenTextType.TextWithTitles:
                                retval.Append(reader.GetString(1));
                                retval.Append(": ");
                                retval.Append(reader.GetString(0));
                                retval.Append(i < validAuspraegungCount ? "; " : string.Empty);
                                break;
                            // Appends the same pairs with Environment.NewLine between them and no
                            // line break after the last one.
                            case ArtikelVariantenTextType.TextWithTitlesSingleLines:
                                retval.Append(reader.GetString(1));
                                retval.Append(": ");
                                retval.Append(reader.GetString(0));
                                if (i < validAuspraegungCount)
                                    retval.Append(Environment.NewLine);
                                break;
                        }
                    }
                }
            }
            // Any textType not handled in the switch appends nothing, so an empty string is
            // returned.
            return retval.ToString();
        }
    }
}
