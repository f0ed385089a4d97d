using System;
using System.Text;
using System.Text.RegularExpressions;

using Renlarex.Core.Tools;
using Renlarex.OfficeLine.Data.Devices;
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Engine
{
    /// <summary>
    /// Formatiert Adressen auf Basis von 'Adressmasken'.
    /// </summary>
    public class AdresseFormatter
    {
        /// <summary>
        /// One instance caches the mask and country description of the last country used, so every
        /// call changes shared state. Concurrent use of one instance needs outside locking.
        /// </summary>
        private readonly MainDevice _device;
        private readonly PropertyManager _propertyManager;
        private string _currentCountryDescription = string.Empty;
        private AdresseMask _currentMask;

        /// <summary>
        /// Initialisiert eine neue <see cref="AdresseFormatter"/>-Instanz.
        /// </summary>
        /// <param name="device">Main-Device.</param>
        /// <param name="propertyManager">PropertyManager.</param>
        public AdresseFormatter(MainDevice device, PropertyManager propertyManager)
        {
            _device = device;
            _propertyManager = propertyManager;
        }

        /// <summary>
        /// Formatiert die primäre Postanschrift anhand der Adressmaske.
        /// </summary>
        /// <param name="adresse">Adressen-Datensatz.</param>
        /// <returns>Formatierte Postanschrift.</returns>
        public string Format(AdressenItem adresse)
        {
            // Seven rows is the limit when the caller gives none.
            return Format(7, adresse, false);
        }

        /// <summary>
        /// Formatiert die primäre oder die sekundäre Anschrift anhand der Adressmaske.
        /// </summary>
        /// <param name="adresse">Adressen-Datensatz.</param>
        /// <param name="useLieferAnschrift">Verwendung der sekundären Anschrift.</param>
        /// <returns>Formatierte Postanschrift.</returns>
        public string Format(AdressenItem adresse, bool useLieferAnschrift)
        {
            return Format(7, adresse, useLieferAnschrift);
        }

        /// <summary>
        /// Formatiert die primäre Postanschrift anhand der Adressmaske.
        /// </summary>
        /// <param name="maxRows">Anzahl der Zeilen der Anschrift.</param>
        /// <param name="adresse">Adressen-Datensatz.</param>
        /// <returns>Formatierte Postanschrift.</returns>
        public string Format(short maxRows, AdressenItem adresse)
        {
            return Format(maxRows, adresse, false);
        }

        /// <summary>
        /// Formatiert die primäre Postanschrift anhand der Adressmaske.
        /// </summary>
        /// <param name="maxRows">Anzahl der Zeilen der Anschrift.</param>
        /// <param name="adresse">Adressen-Datensatz.</param>
        /// <param name="zuHaenden">Vom Benutzer angegebene z. Hd.-Textzeile.</param>
        /// <returns>Formatierte Postanschrift.</returns>
        public string Format(short maxRows, AdressenItem adresse, string zuHaenden)
        {
            return Format(maxRows, adresse, false, zuHaenden);
        }

        /// <summary>
        /// Formatiert die primäre oder die sekundäre Anschrift anhand der Adressmaske.
        /// </summary>
        /// <param name="maxRows">Anzahl der Zeilen der Anschrift.</param>
        /// <param name="adresse">Adressen-Datensatz.</param>
        /// <param name="useLieferAnschrift">Verwendung der sekundären Anschrift.</param>
        /// <returns>Formatierte Postanschrift.</returns>
        public string Format(short maxRows, AdressenItem adresse, bool useLieferAnschrift)
        {
            if (adresse == null)
            {
                throw new ArgumentNullException("adresse");
            }

            if (useLieferAnschrift == true)
            {
                // The delivery variant keeps the salutation and both name lines of the record. It
                // swaps only supplement, street, country, postcode and city.
                return Format(maxRows, adresse.AnredeValue, adresse.Name1Value, adresse.Name2Value,
                    adresse.LieferZusatzValue,
                    adresse.LieferStrasseValue, adresse.LieferLandValue, adresse.LieferPLZValue, adresse.LieferOrtValue);
            }
            else
            {
                return Format(maxRows, adresse.AnredeValue, adresse.Name1Value, adresse.Name2Value,
                    adresse.PostZusatzValue,
                    adresse.PostStrasseValue, adresse.PostLandValue, adresse.PostPLZValue, adresse.PostOrtValue);
            }
        }

        /// <summary>
        /// Formatiert die primäre oder die sekundäre Anschrift anhand der Adressmaske.
        /// </summary>
        /// <param name="maxRows">Anzahl der Zeilen der Anschrift.</param>
        /// <param name="adresse">Adressen-Datensatz.</param>
        /// <param name="useLieferAnschrift">Verwendung der sekundären Anschrift.</param>
        /// <param name="zuHaenden">Vom Benutzer angegebene z. Hd.-Textzeile.</param>
        /// <returns>Formatierte Postanschrift.</returns>
        public string Format(short maxRows, AdressenItem adresse, bool useLieferAnschrift, string zuHaenden)
        {
            if (adresse == null)
            {
                throw new ArgumentNullException("adresse");
            }

            if (useLieferAnschrift == true)
            {
                // Overloads with a z. Hd. line always set isFromRewe, so zuHaenden replaces the
                // supplement. Only an exactly empty zuHaenden lets the supplement through, and a
                // null one leaves the placeholder empty.
                return Format(maxRows, adresse.AnredeValue, adresse.Name1Value, adresse.Name2Value,
                    adresse.LieferZusatzValue,
                    zuHaenden, 
                    adresse.LieferStrasseValue, adresse.LieferLandValue, adresse.LieferPLZValue, adresse.LieferOrtValue, true);
            }
            else
            {
                return Format(maxRows, adresse.AnredeValue, adresse.Name1Value, adresse.Name2Value,
                    adresse.PostZusatzValue,
                    zuHaenden, 
                    adresse.PostStrasseValue, adresse.PostLandValue, adresse.PostPLZValue, adresse.PostOrtValue, true);
            }
        }

        /// <summary>
        /// Formatiert den ggeg. Inhalt anhand der Adressmaske.
        /// </summary>
        /// <param name="maxRows">Anzahl der Zeilen der Anschrift.</param>
        /// <param name="anrede">Anrede.</param>
        /// <param name="name1">Name (Zeile 1).</param>
        /// <param name="name2">Name (Zeile 2).</param>
        /// <param name="zusatz">Zusatz.</param>
        /// <param name="strasse">Straße.</param>
        /// <param name="land">Länderkennzeichen.</param>
        /// <param name="plz">PLZ.</param>
        /// <param name="ort">Ort.</param>
        /// <returns>Formatierte Postanschrift.</returns>
        public string Format(short maxRows, string anrede, string name1, string name2,
                                string zusatz, string strasse, string land, string plz, string ort)
        {
            // With no contact line, $ZUSATZODERANSPRECHPARTNER simply receives the supplement.
            return Format(maxRows, anrede, name1, name2, zusatz, string.Empty, strasse, land, plz, ort, false);
        }

        /// <summary>
        /// Formatiert den ggeg. Inhalt anhand der Adressmaske.
        /// </summary>
        /// <param name="maxRows">Anzahl der Zeilen der Anschrift.</param>
        /// <param name="anrede">Anrede.</param>
        /// <param name="name1">Name (Zeile 1).</param>
        /// <param name="name2">Name (Zeile 2).</param>
        /// <param name="zusatz">Zusatz.</param>
        /// <param name="ansprechpartner">Ansprechpartner.</param>
        /// <param name="strasse">Straße.</param>
        /// <param name="land">Länderkennzeichen.</param>
        /// <param name="plz">PLZ.</param>
        /// <param name="ort">Ort.</param>
        /// <param name="isFromRewe">Flag, ob die Anfrage aus Rewe kommt </param>
        /// <returns>Formatierte Postanschrift.</returns>
        public string Format(short maxRows, string anrede, string name1, string name2,
                                string zusatz, string ansprechpartner, string strasse, string land, string plz, string ort, bool isFromRewe)
        {
            // This must run first because it loads _currentMask and the country description used
            // below.
            this.GetFormattingData(land);

            string expression = _currentMask.Mask;
            // The city is normalised here because ToUpperInvariant below would fail on null.
            if (ort == null)
            {
                ort = string.Empty;
            }

            // Order matters because a pattern also matches the start of a longer placeholder. So
            // $ZUSATZODERANSPRECHPARTNER must come before $ZUSATZ, $ORT-GROSS before $ORT, and
            // $LANDBEZ-GROSS and $LANDBEZ before $LAND.
            expression = ReplacePlaceholder(expression, "$ANREDE", anrede ?? string.Empty);
            expression = ReplacePlaceholder(expression, "$NAME1", name1 ?? string.Empty);
            expression = ReplacePlaceholder(expression, "$NAME2", name2 ?? string.Empty);
            if (isFromRewe)
            {
                // With isFromRewe the contact wins over the supplement. The fallback to the
                // supplement happens only when the contact is exactly empty; a null contact leaves
                // the placeholder empty.
                if (ansprechpartner == string.Empty)
                    expression = ReplacePlaceholder(expression, "$ZUSATZODERANSPRECHPARTNER", zusatz ?? string.Empty);
                else
                    expression = ReplacePlaceholder(expression, "$ZUSATZODERANSPRECHPARTNER", ansprechpartner ?? string.Empty);
            }
            else if (zusatz == string.Empty)
            {
                // Otherwise the supplement wins, and the contact is used only when the supplement
                // is exactly empty. A null supplement therefore gives an empty placeholder.
                expression = ReplacePlaceholder
                     (expression, "$ZUSATZODERANSPRECHPARTNER", ansprechpartner ?? string.Empty);
            }
            else
            {
                expression = ReplacePlaceholder
                     (expression, "$ZUSATZODERANSPRECHPARTNER", zusatz ?? string.Empty);
            }
            expression = ReplacePlaceholder(expression, "$ZUSATZ", zusatz ?? string.Empty);
            expression = ReplacePlaceholder(expression, "$STRASSE", strasse ?? string.Empty);
            expression = ReplacePlaceholder(expression, "$ANSPRECHPARTNER", ansprechpartner ?? string.Empty);
            expression = ReplacePlaceholder(expression, "$PLZ", plz ?? string.Empty);
            expression = ReplacePlaceholder(expression, "$ORT-GROSS", ort.ToUpperInvariant());
            expression = ReplacePlaceholder(expression, "$ORT", ort);
            expression = ReplacePlaceholder(expression, "$LANDBEZ-GROSS", this._currentCountryDescription.ToUpperInvariant());
            expression = ReplacePlaceholder(expression, "$LANDBEZ", this._currentCountryDescription);
            expression = ReplacePlaceholder(expression, "$LAND", land ?? string.Empty);

            // Blank lines vanish here. Rows holding only a flag survive and are filtered by flag
            // below.
            string[] maskRowArray = expression.Split(new[] { Environment.NewLine }, StringSplitOptions.RemoveEmptyEntries);

            AdresseMaskRowList maskRows = new AdresseMaskRowList();

            foreach (string maskRow in maskRowArray)
            {
                AdresseMaskRow adresseMaskRow = new AdresseMaskRow(maskRow);
                if (adresseMaskRow.IsEmpty == true)
                {
                    // An empty row with flag 1 or 3 is dropped, while flags 0 and 2 keep it as a
                    // blank line.
                    if (adresseMaskRow.RowFlag != 1 && adresseMaskRow.RowFlag != 3)
                    {
                        maskRows.Add(adresseMaskRow);
                    }
                }
                else
                {
                    maskRows.Add(adresseMaskRow);
                }
            }

            //Reduziere Zeilenanzahl
            for (int i = maskRows.Count - 1; i >= 0 && maskRows.Count > maxRows; i--)
            {
                // Rows with flag 2 or 3 are removed from the bottom up until the limit is met.
                // Other rows are never removed, so the result can exceed maxRows. Example: with
                // maxRows 5 and seven rows flagged 0,0,2,0,0,2,0, the rows at index 5 and 2 go,
                // leaving five.
                if (maskRows[i].RowFlag == 2 || maskRows[i].RowFlag == 3)
                {
                    maskRows.RemoveAt(i);
                }
            }

            return maskRows.ToString();
        }

        /// <summary>
        /// Liest die Adressmaske und die Landbezeichnung aus der Datenbank.
        /// </summary>
        /// <param name="country">Ländergruppenkennzeichen.</param>
        private void GetFormattingData(string country)
        {
            // An empty country means the organisation's own country, which also counts as the
            // origin country for the mask lookup.
            bool isOrgCountry = true;
            if (string.IsNullOrEmpty(country))
            {
                country = _propertyManager.PropertiesAllUsers.Laenderkennzeichen;
            }
            else
            {
                isOrgCountry = StringHelper.EqualsIgnCase(country, _propertyManager.PropertiesAllUsers.Laenderkennzeichen);
            }

            // Mask and description are reloaded only when the country differs, ignoring case, from
            // the cached mask's ForCountry.
            if (_currentMask == null || !StringHelper.EqualsIgnCase(country, _currentMask.ForCountry))
            {
                _currentMask = AdresseMask.GetMask(_device, country, isOrgCountry);

                // The country code goes through the device's QueryParameterFormatter rather than
                // straight into the filter text.
                string queryFilter = string.Format(_device.QueryParameterFormatter, "Typ=6 AND Gruppe={0}", country);
                _currentCountryDescription = _device.Lookup.GetString("Bezeichnung", "KHKGruppen", queryFilter);
            }
        }

        private static string ReplacePlaceholder(string expression, string placeholder, string value)
        {
            // A leading $ would otherwise be the regex end anchor. The rest of the placeholder is
            // used as the pattern as written and matched ignoring case.
            if (placeholder.StartsWith("$", StringComparison.Ordinal))
            {
                placeholder = @"\" + placeholder;
            }

            // Line breaks in a value become spaces, because the result is split into rows by
            // Environment.NewLine and every row needs its flag prefix.
            value = value.Replace(Environment.NewLine, " ");
            var re = new Regex(placeholder, RegexOptions.IgnoreCase);
            return re.Replace(expression, value);
        }

        #region Inner classes

        /// <summary>
        /// One mask row holds a flag digit, a separator character and the content from index 2. A
        /// null or empty row gives flag 0 and empty content, and a row of two characters or fewer
        /// has empty content.
        /// </summary>
        private class AdresseMaskRow
        {
            private readonly int _rowFlag;

            private readonly string _content = string.Empty;

            internal AdresseMaskRow(string row)
            {
                if (!string.IsNullOrEmpty(row))
                {
                    this._rowFlag = row.Substring(0, 1).ToInt32();
                    if (row.Length > 2)
                    {
                        this._content = row.Substring(2);
                    }
                }
            }

            public int RowFlag
            {
                get { return _rowFlag; }
            }

            public string Content
            {
                get { return _content; }
            }

            public bool IsEmpty
            {
                // Whitespace-only content counts as empty.
                get { return _content.Trim().Length == 0; }
            }
        }

        private class AdresseMaskRowList : System.Collections.Generic.List<AdresseMaskRow>
        {
            public override string ToString()
            {
                // Contents are joined with Environment.NewLine and no trailing line break; an
                // empty list yields an empty string.
                if (this.Count == 0)
                {
                    return string.Empty;
                }

                StringBuilder sb = new StringBuilder();
                for (int i = 0; i < this.Count - 1; i++)
                {
                    sb.AppendLine(this[i].Content);
                }
                sb.Append(this[this.Count - 1].Content);

                return sb.ToString();
            }
        }

        #endregion
    }
}
