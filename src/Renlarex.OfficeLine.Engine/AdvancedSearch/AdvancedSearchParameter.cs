/*
 * Parses a search text into validated terms. SplitTerms cuts the text at blanks outside double
 * quotes. CreateParameter then strips the negation sign, locator and quotes from each term, checks
 * the rest and picks the active fields it is searched in. Any invalid term stops parsing with an
 * AdvancedSearchException. Each resulting parameter yields an escaped LIKE pattern through
 * ValueSqlFormatted.
 */
using System.Collections.Generic;
using System.Linq;
using System.Text;

namespace Renlarex.OfficeLine.Engine.AdvancedSearch
{
    /// <summary>
    /// One term of the search text with the fields it is searched in. The term matches a field
    /// whose text contains it (LIKE); a negated term keeps the rows where no field contains it.
    /// </summary>
    public class AdvancedSearchParameter
    {
        private const string LikeOperator = "LIKE";

        /// <summary>
        /// Stores the parts as given; all checks happen in CreateParameter before this is called.
        /// </summary>
        public AdvancedSearchParameter(string value, string locator, bool negation, AdvancedSearchFieldCollection assignedFields)
        {
            Value = value;
            Locator = locator;
            Negation = negation;
            AssignedFields = assignedFields;
        }

        /// <summary>
        /// The term as it was entered (without quotes, locator and negation sign).
        /// </summary>
        public string Value { get; private set; }

        /// <summary>
        /// The locator the term was addressed to, or null.
        /// </summary>
        public string Locator { get; private set; }

        public bool Negation { get; private set; }

        public bool IsLocatorParameter
        {
            get { return !string.IsNullOrEmpty(Locator); }
        }

        public AdvancedSearchFieldCollection AssignedFields { get; private set; }

        public string Operator
        {
            get { return LikeOperator; }
        }

        /// <summary>
        /// The LIKE pattern: the term between wildcards, its own wildcard characters escaped.
        /// </summary>
        public string ValueSqlFormatted
        {
            get
            {
                // Each wildcard or '[' is wrapped in brackets so it matches itself. Example: Value
                // "10%_a[b" gives "%10[%][_]a[[]b%".
                var pattern = new StringBuilder("%");
                foreach (char c in Value)
                {
                    if (c == '[' || c == '%' || c == '_')
                    {
                        pattern.Append('[').Append(c).Append(']');
                    }
                    else
                    {
                        pattern.Append(c);
                    }
                }

                return pattern.Append('%').ToString();
            }
        }
    }

    /// <summary>
    /// The terms of a search text. Terms are separated by blanks; a term in double quotes may hold
    /// blanks; "xx:term" searches only the fields with locator xx; a leading "-" negates a term.
    /// </summary>
    public class AdvancedSearchParameterCollection : List<AdvancedSearchParameter>
    {
        /// <summary>
        /// Checked on the value after quotes are removed, so quoting does not let these characters
        /// through.
        /// </summary>
        private static readonly char[] InvalidSigns = { ',', '{', '}', '/', '*', '<', '>', '=' };

        public AdvancedSearchParameterCollection()
        {
        }

        public AdvancedSearchParameterCollection(string text, AdvancedSearchDefinition definition, int minLength)
        {
            // Fails before any term is parsed when the class has no active field at all, naming
            // the class.
            AdvancedSearchFieldCollection activeFields = definition.Fields.GetActive;
            if (activeFields.Count == 0)
            {
                throw new AdvancedSearchException(Properties.Resources.AdvancedSearchExceptionNoActiveFieldsFormat(definition.ClassName));
            }

            // Terms are added in text order; the first invalid term throws and no collection is
            // returned.
            foreach (string term in SplitTerms(text))
            {
                Add(CreateParameter(term, definition, activeFields, minLength));
            }

            // Empty, null or blank-only text yields no terms and is rejected here.
            if (Count == 0)
            {
                throw new AdvancedSearchException(Properties.Resources.AdvancedSearchExceptionEmptyParameter);
            }
        }

        public bool HasOnlyLocatorParameters()
        {
            // An empty collection returns false, though All alone would give true.
            return Count > 0 && this.All(parameter => parameter.IsLocatorParameter);
        }

        private static AdvancedSearchParameter CreateParameter(string term, AdvancedSearchDefinition definition, AdvancedSearchFieldCollection activeFields, int minLength)
        {
            // Only one leading "-" is removed: "--x" searches for "-x", and "kd:-x" searches for
            // "-x" without negation.
            bool negation = term.StartsWith("-");
            string value = negation ? term.Substring(1) : term;
            string locator = null;
            AdvancedSearchFieldCollection assignedFields = activeFields;

            // A value starting with a quote is never split, so "\"a:b\"" is a literal term. In
            // kd:"a:b" the first colon is taken, giving locator kd and value "\"a:b\"".
            int colon = value.StartsWith("\"") ? -1 : value.IndexOf(':');
            if (colon >= 0)
            {
                locator = value.Substring(0, colon);
                value = value.Substring(colon + 1);

                // The lookup covers all fields, not just active ones. This tells an unknown or
                // empty locator (":abc") apart from a known locator whose fields are all inactive.
                AdvancedSearchFieldCollection locatorFields = definition.Fields.GetFieldsByLocator(locator);
                if (locator.Length == 0 || locatorFields.Count == 0)
                {
                    throw new AdvancedSearchException(Properties.Resources.AdvancedSearchExceptionInvalidLocatorFormat(term));
                }

                assignedFields = locatorFields.GetActive;
                if (assignedFields.Count == 0)
                {
                    throw new AdvancedSearchException(Properties.Resources.AdvancedSearchExceptionInactiveLocatorFormat(locator, term));
                }
            }

            // "\"ab\"" becomes ab. A lone quote fails the length check, and "\"\"" becomes empty
            // and is rejected below. A quote inside an unquoted value, as in ab"c, is an error.
            if (value.StartsWith("\""))
            {
                if (value.Length < 2 || !value.EndsWith("\""))
                {
                    throw new AdvancedSearchException(Properties.Resources.AdvancedSearchExceptionInvalidQuotedString);
                }

                value = value.Substring(1, value.Length - 2);
            }
            else if (value.IndexOf('"') >= 0)
            {
                throw new AdvancedSearchException(Properties.Resources.AdvancedSearchExceptionInvalidQuotedString);
            }

            // Also catches a bare "-" or "kd:" with nothing after it.
            if (value.Length == 0)
            {
                throw new AdvancedSearchException(Properties.Resources.AdvancedSearchExceptionEmptyParameter);
            }

            if (value.IndexOfAny(InvalidSigns) >= 0)
            {
                throw new AdvancedSearchException(Properties.Resources.AdvancedSearchExceptionInvalidSigns);
            }

            // Length counts only the bare value, blanks inside quotes included. With minLength 3,
            // "kd:ab" fails for "ab".
            if (value.Length < minLength)
            {
                throw new AdvancedSearchException(Properties.Resources.AdvancedSearchExceptionParameterTooShortFormat(value, minLength));
            }

            return new AdvancedSearchParameter(value, locator, negation, assignedFields);
        }

        /// <summary>
        /// Splits at blanks outside double quotes; an unclosed quote is an error.
        /// </summary>
        private static IEnumerable<string> SplitTerms(string text)
        {
            var terms = new List<string>();
            var current = new StringBuilder();
            bool quoted = false;

            // Quote characters are kept in the term for CreateParameter to check. Every quote
            // toggles the state, so `-kd:"a b" x` gives `-kd:"a b"` and `x`.
            foreach (char c in text ?? string.Empty)
            {
                if (c == '"')
                {
                    quoted = !quoted;
                }

                if (char.IsWhiteSpace(c) && !quoted)
                {
                    if (current.Length > 0)
                    {
                        terms.Add(current.ToString());
                        current.Clear();
                    }

                    continue;
                }

                current.Append(c);
            }

            // An odd number of quotes leaves the state open and is rejected as a whole.
            if (quoted)
            {
                throw new AdvancedSearchException(Properties.Resources.AdvancedSearchExceptionInvalidQuotedString);
            }

            // The last term has no trailing blank to flush it.
            if (current.Length > 0)
            {
                terms.Add(current.ToString());
            }

            return terms;
        }
    }
}
