using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Text.RegularExpressions;

using Renlarex.Core.Logging;
using Renlarex.Core.Tools;
using Renlarex.Shared.RealTimeData.Common.Exceptions;

namespace Renlarex.Shared.RealTimeData.Common.Utilities
{
	/// <summary>
	/// Klasse zum Auflösen von Platzhalter in einem Source-Feld.
	/// </summary>
	public static class PlaceholderResolution
	{
		private const string DefaultStringResourceName = "Common";

		/// <summary>
		/// Substitute for a missing value in SQL mode; it is emitted as the bare literal NULL,
		/// without quotes.
		/// </summary>
		private const string SqlNull = "NULL";
		/// <summary>
		/// Substitute for a missing value in VBA mode: an empty string literal made of two double
		/// quotes. EscapeQuotations also reuses it to double a quote.
		/// </summary>
		private const string VbaNull = "\"\"";

		/// <summary>
		/// Ersetzungsmodus für Platzhalter.
		/// </summary>
		public enum ResolutionMode
		{
			Unmodified = 0,
			SQL = 1,
			VBA = 2,
			// Names of another version (024).
			VbaCall = VBA,
			InsertPlaceholder = Unmodified
		}

		#region Methoden

		/// <summary>
		/// Ersetzt den Platzhalter durch den gegebenen Wert.
		/// </summary>
		/// <param name="placeholder">Zu ersetzender Platzhalter.</param>
		/// <param name="value">Wert, durch den der Platzhalter ersetzt wird.</param>
		/// <param name="source">String-Referenz, bei dem die Referenz beibehalten wird.</param>
		public static void Resolve(string placeholder, string value, ref string source)
		{
			// An empty placeholder would match at every position, so it is rejected up front.
			if (string.IsNullOrEmpty(placeholder))
			{
				throw new ArgumentNullException("placeholder");
			}
			//Ersetzt den Dummy durch den übergebenen Wert
			ReplaceCaseInsensitive(placeholder, value, ref source);
		}

		#region helper

		/// <summary>
		/// Replaces all occurrences of <paramref name="placeholder"/> with <paramref name="value"/> in <paramref name="source"/>
		/// </summary>
		/// <param name="placeholder">The place holder</param>
		/// <param name="value">The replacement value</param>
		/// <param name="source">The string to be modified</param>
		private static void ReplaceCaseInsensitive(string placeholder, string value, ref string source)
		{
			if (string.IsNullOrEmpty(source))
			{
				return;
			}

			int searchStart = 0;
			int idx;
			do
			{
				// Matches ignore case, so "$[keyfield(1)]" is replaced as well.
				idx = source.IndexOf(placeholder, searchStart, System.StringComparison.InvariantCultureIgnoreCase);
				if (idx != -1)
				{
					source = source.Substring(0, idx) + value + source.Substring(idx + placeholder.Length);
					// The search continues after the inserted value, so text inside value is never
					// re-matched, even when it contains the placeholder itself. A null value
					// throws here.
					searchStart = idx + value.Length;
				}
			} while ((idx != -1) && (source.Length > searchStart));
		}

		#endregion

		#endregion

		/// <summary>
		/// Ersetzt Platzhalter für alle Schlüsselfelder durch entsprechende Werte.
		/// </summary>
		/// <param name="getFieldValueInfos">Delegate, welcher eine Abfrage des Schlüsselfeldes liefert</param>
		/// <param name="getPrimaryKeyFieldName">Delegate, welcher das Schlüsselfeld liefert</param>
		/// <param name="mode">Ersetzungsmodus (beeinflusst Art und Weise der Ersetzung von <code>null</code>)</param>
		/// <param name="rowIndex">Zeilenindex für zu betrachtende Zeile (1-based!)</param>
		/// <param name="source">String-Referenz, dessen Referenz beibehalten wird.</param>
		public static void ResolveKeyFields(GetFieldValueInfosDelegate getFieldValueInfos,
				GetPrimaryKeyFieldNameDelegate getPrimaryKeyFieldName, ResolutionMode mode, int rowIndex, ref string source)
		{
			if (String.IsNullOrEmpty(source))
			{
				return;
			}
			if (getFieldValueInfos == null || getPrimaryKeyFieldName == null) { return; }
			var keyFields = new List<Tuple<Enumerations.DataTypeSimple, IEnumerable<string>>>();
			// Placeholders are numbered 1 to 9. Slot i-1 always exists, because an unresolvable
			// field adds null to keep the list positions aligned.
			for (var i = 1; i <= 9; i++)
			{
				var keyFieldName = getPrimaryKeyFieldName(i);
				if (String.IsNullOrEmpty(keyFieldName))
				{
					//Kann das Alternativschlüsselfeld nicht ermittelt werden, so kann der entsprechenden
					//Platzhalter nicht aufgelöst werden. Es wird jedoch versucht eventuelle weitere Platzhalter aufzulösen.
					keyFields.Add(null);
					continue;
				}
				//Die Werte des Schlüsselfelds werden über die angegebene Delegate-Methode bestimmt.
				var idInfos = getFieldValueInfos(keyFieldName);
				keyFields.Add(idInfos);
			}
			for (var i = 1; i <= 9; i++)
			{
				// The Contains test checks only the prefix "$[KeyField(" plus the digit and is
				// case-sensitive, unlike Resolve. "$[KeyField(1" also matches "$[KeyField(10", and
				// the Replace then looks for the exact text ending in ")]".
				if (source.Contains(String.Format("{0}{1}", "$[KeyField(", i)))
				{
					var idInfos = keyFields[i - 1];
					if (idInfos != null)
					{
						var ids = idInfos.Item2;
						//Bestimme den gewünschten Wert Anhand des 1-basierten Zeilenindexes
						var id = ids.ElementAt(rowIndex - 1);
						var value = FormatReplacementValue(id, Conversion.DataTypeSimpleToExtended(idInfos.Item1), mode);
						source = source.Replace(String.Format("{0}{1}{2}", "$[KeyField(", i, ")]"), value);
					}
				}
			}
		}

        /// <summary>
        /// Ersetzt Platzhalter für alle Schlüsselfelder durch entsprechende Werte.
        /// </summary>
        /// <param name="keyFields">Liste aller Schlüsselfelder des Ursprungselementes der Quell</param>
        /// <param name="mode">Ersetzungsmodus (beeinflusst Art und Weise der Ersetzung von <code>null</code>)</param>
        /// <param name="source">String-Referenz, dessen Referenz beibehalten wird.</param>
        public static void ResolveKeyFields(KeyFieldValues keyFields, ResolutionMode mode, ref string source)
        {
            if (String.IsNullOrEmpty(source))
            {
                return;
            }

            source = PatternReplace(source, @"\$\[KeyField\(\d+\)\]", (match) =>
            {
                string result = match.Value;

                var placeholder = ExtractParameters(match.Value, "$[KeyField(");
                try
                {
                    // Placeholders are 1-based, while the KeyFieldValues index is 0-based.
                    var index = int.Parse(placeholder) - 1;

                    string value = null;
                    KeyFieldValue keyField = keyFields[index];
                    if (keyField != null)
                    {
                        value = FormatReplacementValue(keyField.Value, keyField.DataType, mode);
                    }

                    // A missing key field becomes the null literal of the mode.
                    result = value ?? GetNull(mode);
                }
                catch (Exception ex)
                {
                    // Any parse or index failure is logged and the placeholder text is left
                    // unchanged.
                    TraceLog.Logger.LogError(ex);
                }
                return result;
            });
        }

		/// <summary>
		/// Ersetzt Platzhalter für alle Schlüsselfelder durch entsprechende Werte.
		/// </summary>
        /// <param name="getFieldValueInfos">Delegate, welcher eine Abfrage des Schlüsselfeldes liefert</param>
		/// <param name="mode">Ersetzungsmodus (beeinflusst Art und Weise der Ersetzung von <code>null</code>)</param>
		/// <param name="rowIndex">Zeilenindex für zu betrachtende Zeile (1-based!)</param>
		/// <param name="source">String-Referenz, dessen Referenz beibehalten wird.</param>
		public static void ResolveFieldValues(GetFieldValueInfosDelegate getFieldValueInfos,
				ResolutionMode mode, int rowIndex, ref string source)
		{
		    if (getFieldValueInfos == null) { return; }

		    if (String.IsNullOrEmpty(source))
			{
				return;
			}
            // \w+ allows only word characters, so field names containing other characters are not
            // substituted.
            source = PatternReplace(source, @"\$\[FieldValue\(\w+\)\]", (match) => 
            {
                var result = match.Value;

                var placeholder = ExtractParameters(match.Value, "$[FieldValue(");

                var fieldValue = getFieldValueInfos(placeholder);
                // An unknown field leaves the placeholder in place; it is not replaced with NULL.
                if (fieldValue != null)
                {
                    // Bestimme den gewünschten Wert Anhand des 1-basierten Zeilenindexes
                    var value = fieldValue.Item2.ElementAt(rowIndex - 1);
                    value = FormatReplacementValue(value, Conversion.DataTypeSimpleToExtended(fieldValue.Item1), mode);
                    result = result.Replace("$[FieldValue(" + placeholder + ")]", value);
                }
                return result;
            });
		}

		/// <summary>
		/// Ersetzt Platzhalter für alle Eltern-Schlüsselfelder durch entsprechende Werte.
		/// </summary>
		/// <param name="keys">Bereitgestellte Schlüssel der übergeordneten Listenbereiche</param>
		/// <param name="mode">Ersetzungsmodus (beeinflusst Art und Weise der Ersetzung von <code>null</code>)</param>
		/// <param name="source">String-Referenz, dessen Referenz beibehalten wird.</param>
		public static void ResolveParentKeyFields(DrilldownKeys keys, ResolutionMode mode, ref string source)
		{
			if (keys == null) { return; }
			if (String.IsNullOrEmpty(source))
			{
				return;
			}
            source = PatternReplace(source, @"\$\[ParentKeyField\([\w,]+\)\]", (match) =>
            {
                var result = match.Value;

                var placeholder = ExtractParameters(match.Value, "$[ParentKeyField(");

                try
                {
                    // The index is passed to keys.Get without adjustment, unlike the 1-based
                    // KeyField and SenderField placeholders. A list such as "1,2" fails int.Parse
                    // and the placeholder is kept.
                    var index = int.Parse(placeholder);

                    string value = null;
                    KeyFieldValue key = keys.Get(index);
                    // Nur ersetzen, wenn der Schlüssel im Kontext verfügbar ist.
                    if (key != null)
                    {
                        value = FormatReplacementValue(key.Value, key.DataType, mode);
                    }

                    result = value ?? GetNull(mode);
                }
                catch (Exception ex)
                {
                    TraceLog.Logger.LogError(ex);
                }
                return result;
            });
		}

		/// <summary>
		/// Ersetzt Platzhalter für die mitgelieferten Sende-Felddaten durch entsprechende Werte.
		/// </summary>
		/// <param name="senderFields">Werte der Sende-Felder</param>
		/// <param name="source">String-Referenz, dessen Referenz beibehalten wird.</param>
		public static void ResolveSenderFields(string[] senderFields,
				ref string source)
		{
			if (senderFields == null || senderFields.Length == 0) { return; }
			if (String.IsNullOrEmpty(source))
			{
				return;
			}
            source = PatternReplace(source, @"\$\[SenderField\([\w,]+\)\]", (match) =>
            {
                var result = match.Value;

                var placeholder = ExtractParameters(match.Value, "$[SenderField(");

                try
                {
                    var index = int.Parse(placeholder) - 1;

                    // Sender fields are 1-based. A null entry becomes an empty string in every
                    // mode, and the value is inserted without formatting or quoting.
                    var senderField = senderFields[index];
                    // Nur ersetzen, wenn der Wert des Sende-Feldes bekannt ist.
                    result = senderField ?? String.Empty;
                }
                catch (Exception ex)
                {
                    TraceLog.Logger.LogError(ex);
                }
                return result;
            });
		}

		/// <summary>
		/// Ersetzt Platzhalter für AktionsParameter.
		/// </summary>
		/// <param name="parameters">AktionsParameter</param>
		/// <param name="mode">Ersetzungsmodus (beeinflusst Art und Weise der Ersetzung von <code>null</code>)</param>
		/// <param name="source">String-Referenz, dessen Referenz beibehalten wird.</param>
		public static void ResolveParameters(NamedParameters parameters, ResolutionMode mode, ref string source)
		{
			if (String.IsNullOrEmpty(source))
			{
				return;
			}
            source = PatternReplace(source, @"\$\[Parameter\([\w,]+\)\]", (match) =>
            {
                var name = ExtractParameters(match.Value, "$[Parameter(");
                // An unknown parameter, or no parameter set at all, gets the null literal of the
                // mode; the placeholder is not kept.
                var parameter = parameters == null ? null : parameters.TryGetItem(name);
                var value = parameter == null ? null : FormatReplacementValue(parameter.Value, parameter.DataType, mode);

                return value ?? GetNull(mode);
            });
		}
		#region helper

		public static string FormatReplacementValue(string value, Enumerations.DataTypeExtended type, ResolutionMode mode)
		{
			// Unmodified mode returns the raw string, including null; callers fall back to
			// GetNull.
			switch (mode)
			{
				case ResolutionMode.SQL:
					return FormatSqlValue(value, type);
				case ResolutionMode.VBA:
					return FormatVbaValue(value, type);
				default:
					return value;
			}
		}

		private static string GetNull(ResolutionMode mode)
		{
			switch (mode)
			{
				case ResolutionMode.Unmodified:
					return string.Empty;
				case ResolutionMode.SQL:
					return SqlNull;
				case ResolutionMode.VBA:
					return VbaNull;
				default:
					return string.Empty;
			}
		}

		public static string FormatReplacementValue(string value, Enumerations.DataTypeSimple type, ResolutionMode mode)
		{
			// The cast assumes that the numeric values of DataTypeSimple match those of
			// DataTypeExtended.
			return FormatReplacementValue(value, (Enumerations.DataTypeExtended)type, mode);
		}

		public static string FormatSqlValue(string value, Enumerations.DataTypeExtended type)
		{
			// An empty string is treated as SQL NULL, so an empty text value cannot be written as
			// ''.
			if (String.IsNullOrEmpty(value))
			{
				return SqlNull;
			}
			switch (type)
			{
				case Enumerations.DataTypeExtended.Boolean:
					return ConversionHelper.ToDBBoolean(value).ToString(CultureInfo.InvariantCulture);
				case Enumerations.DataTypeExtended.Integer:
				case Enumerations.DataTypeExtended.IndexedString:
				case Enumerations.DataTypeExtended.IndexedImage:
					long number;
					// Values that parse as an invariant long are emitted unquoted and unchanged;
					// anything else is emitted as a SQL string.
					return long.TryParse(value, NumberStyles.Integer, CultureInfo.InvariantCulture, out number)
						? value
						: SqlStrings.ToSqlString(value);
				case Enumerations.DataTypeExtended.Decimal:
					// The decimal is parsed with the invariant culture and printed with a point as
					// separator, e.g. "1234.5".
					return Conversion.ToDecimal(value, false).ToString(CultureInfo.InvariantCulture);
				case Enumerations.DataTypeExtended.Date:
				case Enumerations.DataTypeExtended.DateTime:
				case Enumerations.DataTypeExtended.Time:
					return DateTimeHelper.DateToSqlServer(Conversion.ToDateTime(value, false));
				default:
					return SqlStrings.ToSqlString(value);
			}
		}

		private static string FormatVbaValue(string value, Enumerations.DataTypeExtended type)
		{
			if (String.IsNullOrEmpty(value))
			{
                return VbaNull;
			}
			switch (type)
			{
				case Enumerations.DataTypeExtended.Boolean:
					return Conversion.ToBoolean(value).ToString(CultureInfo.InvariantCulture);
				case Enumerations.DataTypeExtended.Integer:
				case Enumerations.DataTypeExtended.IndexedString:
				case Enumerations.DataTypeExtended.IndexedImage:
					return Conversion.ToInt32(value).ToString(CultureInfo.InvariantCulture);
				case Enumerations.DataTypeExtended.Decimal:
					return Conversion.ToDecimal(value, false).ToString(CultureInfo.InvariantCulture);
				case Enumerations.DataTypeExtended.Date:
				case Enumerations.DataTypeExtended.DateTime:
				case Enumerations.DataTypeExtended.Time:
					// Dates are printed with the invariant culture and wrapped in double quotes as
					// a VBA string.
					return Conversion.ToDateTime(value, false).ToString(CultureInfo.InvariantCulture).FormatDoubleQuoted();
				default:
					return value.FormatDoubleQuoted();
			}
		}

        private static string PatternReplace(string source, string pattern, MatchEvaluator evaluator)
        {
            // The regex matches ignore case, like Resolve.
            return (String.IsNullOrEmpty(source)
                ? String.Empty
                : Regex.Replace(source, pattern, evaluator, RegexOptions.IgnoreCase | RegexOptions.CultureInvariant));
        }

	    /// <summary>
		/// Entfernt den Anfang und das Ende eines MemberExpressions und gibt die übergebenen Parameter zurück.
		/// </summary>
		/// <param name="source">Der Ausdruck, aus dem Parameter extrahiert werden.</param>
		/// <param name="placeholder">Der Platzhalter.</param>
		/// <returns>Die Parameter.</returns>
		private static string ExtractParameters(string source, string placeholder)
		{
			if (String.IsNullOrEmpty(source) || String.IsNullOrEmpty(placeholder))
			{
				return String.Empty;
			}
			// The prefix and suffix are stripped everywhere, not only at the ends:
			// "$[Parameter(a)]" gives "a".
			var member = source;
			Resolve(placeholder, String.Empty, ref member);
			Resolve(")]", String.Empty, ref member);
			return member;
		}

		#region helper

		/// <summary>
		/// Ersetzt TRennzeichen in einem String.
		/// </summary>
		/// <param name="value">Der String, in dem Trennzeichen durch ihre Entsprechungen ersetzt werden</param>
		/// <returns>der auf diese Weise bearbeitete String</returns>
		public static string EscapeQuotations(string value)
		{
			if (String.IsNullOrEmpty(value))
			{
				return string.Empty;
			}
			var result = value;
			if (value.Contains("\""))
			{
				// Each quote is doubled to "" so that the value can sit inside a double-quoted
				// string.
				result = value.Replace("\"", VbaNull);
			}
			return result;
		}

		#endregion

		#endregion

		/// <summary>
		/// Zur Vollqualifizierung von Metadaten-Referenzen (GetString, GetConstant, GetMandantProperty).
		/// </summary>
		/// <remarks>
		/// <para>Bei Daten-Transfers von einem Mandanten in einen anderen (z.B. Migration, User-Daten-Anteil) müssen Referenzen 
		/// auf Metadaten-Objekte ebenfalls gültig bleiben bzw. in den Ziel-Mandanten übernommen werden.</para>
		/// <para>Durch die Vollqualifizierung (also Umschreiben von <code>$[GetMandantProperty(xyz)]</code> zu 
		/// <code>$[GetMandantProperty(DEF,4.1.0,xyz)]</code> ist dies möglich.</para>
		/// <para>So kann auch ein leerer Mandant per Datentransfer fehlerfrei befüllt werden.</para>
		/// </remarks>
		/// <param name="source">Der eigentliche Source.</param>
		/// <param name="sourcePartnerId">Partner-Id im Mandanten von wo der Source kommt.</param>
		/// <param name="sourcePackageId">Package-Id im Mandanten von wo der Source kommt.</param>
		/// <param name="targetPartnerId">Partner-Id im Mandanten wo das Ziel hin kommt.</param>
		/// <param name="targetPackageId">Package-Id im Mandanten wo das Ziel hin kommt.</param>
		/// <returns>
		///  <b>true</b> wenn der Source vollqualifiziert wurde.<br/>
		///  <b>false</b> wenn kein Vollqualifizierung im Source existiert.
		///</returns>
		public static bool FullQualify(ref string source, string sourcePartnerId, string sourcePackageId,
			string targetPartnerId, string targetPackageId)
		{
			var hasGetString = false;
			// Each kind is qualified independently. The result is true if any placeholder prefix
			// occurs, even when its rewrite leaves the text unchanged. A null source throws.
			if (source.Contains("$[GetString("))
			{
				FullQualifyGetString(ref source, sourcePartnerId, sourcePackageId, targetPartnerId, targetPackageId);
				hasGetString = true;
			}

			if (source.Contains("$[GetConstant("))
			{
				FullQualifyGetConstant(ref source, sourcePartnerId, sourcePackageId, targetPartnerId, targetPackageId);
				hasGetString = true;
			}

			if (source.Contains("$[GetMandantProperty("))
			{
				FullQualifyGetMandantProperty(ref source, sourcePartnerId, sourcePackageId, targetPartnerId, targetPackageId);
				hasGetString = true;
			}

			return hasGetString;
		}

		/// <summary>
		/// Führt die Vollqualifizierung der GetString-Platzhalter durch.
		/// </summary>
		/// <param name="source">Der eigentliche Source.</param>
		/// <param name="sourcePartnerId">Partner-Id im Mandanten von wo der Source kommt.</param>
		/// <param name="sourcePackageId">Package-Id im Mandanten von wo der Source kommt.</param>
		/// <param name="targetPartnerId">Partner-Id im Mandanten wo das Ziel hin kommt.</param>
		/// <param name="targetPackageId">Package-Id im Mandanten wo das Ziel hin kommt.</param>
		public static void FullQualifyGetString(ref string source, string sourcePartnerId, string sourcePackageId,
			string targetPartnerId, string targetPackageId)
		{
			if (String.IsNullOrEmpty(source))
			{
				return;
			}
			// Muster: <id>,<part1>,<part2>,<part3>
			var matches = Regex.Matches(source, @"\$\[GetString\([\w,-]+\)\]");
			foreach (Match match in matches)
			{
				var placeholder = match.Value;
				placeholder = Regex.Replace(placeholder, @"\$\[GetString\(", string.Empty);
				placeholder = Regex.Replace(placeholder, @"\)\]", string.Empty);
				var tokens = placeholder.Split(',');
				var id = 0;
				string qualifiedPlaceholder;
				switch (tokens.Count())
				{
					case 1:
						// An id that does not parse becomes 0, and the placeholder is rewritten
						// with 0.
						int.TryParse(tokens[0], out id);
						// Only when the source and target differ is the source partner and package
						// prepended, with the "Common" resource, e.g. "5" becomes
						// "P,4.1,Common,5".
						if (!sourcePartnerId.Equals(targetPartnerId) || !sourcePackageId.Equals(targetPackageId))
						{
							qualifiedPlaceholder = String.Join(','.ToString(CultureInfo.InvariantCulture),
								sourcePartnerId, sourcePackageId, DefaultStringResourceName, id.ToString(CultureInfo.InvariantCulture));
						}
						else
						{
							qualifiedPlaceholder = id.ToString(CultureInfo.InvariantCulture);
						}
						break;
					case 2:
						int.TryParse(tokens[1], out id);
						if (!sourcePartnerId.Equals(targetPartnerId) || !sourcePackageId.Equals(targetPackageId))
						{
							qualifiedPlaceholder = String.Join(','.ToString(CultureInfo.InvariantCulture),
								sourcePartnerId, sourcePackageId, tokens[0], id.ToString(CultureInfo.InvariantCulture));
						}
						else
						{
							qualifiedPlaceholder = String.Join(','.ToString(CultureInfo.InvariantCulture),
								tokens[0], id.ToString(CultureInfo.InvariantCulture));
						}
						break;
					// A placeholder with four parts is already qualified; only the id is
					// normalised.
					case 4:
						int.TryParse(tokens[3], out id);
						qualifiedPlaceholder = String.Join(','.ToString(CultureInfo.InvariantCulture),
							tokens[0], tokens[1], tokens[2], id.ToString(CultureInfo.InvariantCulture));
						break;
					// Three parts, or more than four, count as invalid syntax and abort the whole
					// rewrite.
					default:
						throw new InvalidMetadataException(string.Format("Es wurde eine ungültige Syntax für" +
							" den Platzhalter {0}...{1} angegeben.", "$[GetString(", ")]"));
				}
				// Replace rewrites every identical occurrence at once; later matches of the same
				// text then find nothing left to change, so this step is idempotent.
				source = source.Replace(match.Value, "$[GetString(" + qualifiedPlaceholder + ")]");
			}
		}

		/// <summary>
		/// Führt die Vollqualifizierung der GetConstant-Platzhalter durch.
		/// </summary>
		/// <param name="source">Der eigentliche Source.</param>
		/// <param name="sourcePartnerId">Partner-Id im Mandanten von wo der Source kommt.</param>
		/// <param name="sourcePackageId">Package-Id im Mandanten von wo der Source kommt.</param>
		/// <param name="targetPartnerId">Partner-Id im Mandanten wo das Ziel hin kommt.</param>
		/// <param name="targetPackageId">Package-Id im Mandanten wo das Ziel hin kommt.</param>
		public static void FullQualifyGetConstant(ref string source, string sourcePartnerId, string sourcePackageId,
			string targetPartnerId, string targetPackageId)
		{
			if (String.IsNullOrEmpty(source))
			{
				return;
			}
			// Muster: <name>,<part1>,<part2>
			var matches = Regex.Matches(source, @"\$\[GetConstant\([\w,]+\)\]");
			foreach (Match match in matches)
			{
				var placeholder = match.Value;
				placeholder = Regex.Replace(placeholder, @"\$\[GetConstant\(", string.Empty);
				placeholder = Regex.Replace(placeholder, @"\)\]", string.Empty);
				var tokens = placeholder.Split(',');
				string qualifiedPlaceholder;
				switch (tokens.Count())
				{
					case 1:
						if (!sourcePartnerId.Equals(targetPartnerId) || !sourcePackageId.Equals(targetPackageId))
						{
							qualifiedPlaceholder = String.Join(','.ToString(CultureInfo.InvariantCulture),
								sourcePartnerId, sourcePackageId, tokens[0]);
						}
						else
						{
							qualifiedPlaceholder = tokens[0];
						}
						break;
					case 3:
						qualifiedPlaceholder = String.Join(','.ToString(CultureInfo.InvariantCulture),
							tokens[0], tokens[1], tokens[2]);
						break;
					default:
						throw new InvalidMetadataException(string.Format("Es wurde eine ungültige Syntax für" +
							" den Platzhalter {0}...{1} angegeben.", "$[GetConstant(", ")]"));
				}
				source = source.Replace(match.Value, "$[GetConstant(" + qualifiedPlaceholder + ")]");
			}
		}

		/// <summary>
		/// Führt die Vollqualifizierung der GetMandantProperty-Platzhalter durch.
		/// </summary>
		/// <param name="source">Der eigentliche Source.</param>
		/// <param name="sourcePartnerId">Partner-Id im Mandanten von wo der Source kommt.</param>
		/// <param name="sourcePackageId">Package-Id im Mandanten von wo der Source kommt.</param>
		/// <param name="targetPartnerId">Partner-Id im Mandanten wo das Ziel hin kommt.</param>
		/// <param name="targetPackageId">Package-Id im Mandanten wo das Ziel hin kommt.</param>
		public static void FullQualifyGetMandantProperty(ref string source, string sourcePartnerId, string sourcePackageId,
			string targetPartnerId, string targetPackageId)
		{
			if (String.IsNullOrEmpty(source))
			{
				return;
			}
			// Muster: <name>[,<part1>,<part2>]
			var matches = Regex.Matches(source, @"\$\[GetMandantProperty\([\w,]+\)\]");
			foreach (Match match in matches)
			{
				var placeholder = match.Value;
				placeholder = Regex.Replace(placeholder, @"\$\[GetMandantProperty\(", string.Empty);
				placeholder = Regex.Replace(placeholder, @"\)\]", string.Empty);
				var tokens = placeholder.Split(',');
				string qualifiedPlaceholder;
				switch (tokens.Count())
				{
					case 1:
						if (!sourcePartnerId.Equals(targetPartnerId) || !sourcePackageId.Equals(targetPackageId))
						{
							int propertyId;
							// Numeric property ids are kept as they are, even across partners;
							// only names are qualified.
							if (int.TryParse(tokens[0], out propertyId))
							{
								qualifiedPlaceholder = tokens[0];
							}
							else
							{
								qualifiedPlaceholder = String.Join(','.ToString(CultureInfo.InvariantCulture),
									sourcePartnerId, sourcePackageId, tokens[0]);
							}
						}
						else
						{
							qualifiedPlaceholder = tokens[0];
						}
						break;
					case 3:
						qualifiedPlaceholder = String.Join(','.ToString(CultureInfo.InvariantCulture),
							tokens[0], tokens[1], tokens[2]);
						break;
					// Two parts are rejected, so a name is either bare or carries both the partner
					// and the package.
					default:
						throw new InvalidMetadataException(string.Format("Es wurde eine ungültige Syntax für" +
							" den Platzhalter {0}...{1} angegeben.", "$[GetMandantProperty(", ")]"));
				}
				source = source.Replace(match.Value, "$[GetMandantProperty(" + qualifiedPlaceholder + ")]");
			}
		}
	}
}
