// Stands for the SData URL parser of the product's own SData library, which is not in the tree.
// Written from its caller (Conversion.StringToExpression): it parses an SData URL and turns the
// where parameter into a Core expression tree.
using System;
using System.Collections.Generic;
using System.Globalization;
using Renlarex.Core.Expressions;
using Renlarex.Shared.ServiceModel.Http;

namespace Renlarex.Shared.SData.Url
{
    /// <summary>
    /// An SData URL split into its parts.
    /// </summary>
    public partial class SDataUri
    {
        /// <summary>
        /// The query parameters of the URL, null when the URL has no query part.
        /// </summary>
        public SDataQueryParameters SDataQueryParameters { get; private set; }

        /// <summary>
        /// Parses the URL. The values of the query parameters are percent-decoded; '&amp;' inside
        /// a quoted literal does not end a parameter. A where parameter that cannot be parsed
        /// throws a FormatException.
        /// </summary>
        public void Parse(string uri, SimpleHttpHeaders headers)
        {
            // Clears the result first, so a URL without a query leaves SDataQueryParameters null
            // and never keeps parameters from an earlier Parse call on the same instance.
            SDataQueryParameters = null;

            var queryStart = uri.IndexOf('?');
            if (queryStart < 0)
                return;

            var parameters = new SDataQueryParameters();
            // Splitting runs on the raw query before percent-decoding, so the quote tracking in
            // SplitQuery only sees quotes typed as plain characters.
            foreach (var parameter in SplitQuery(uri.Substring(queryStart + 1)))
            {
                var separator = parameter.IndexOf('=');
                // A parameter without '=' keeps its whole text as name and gets an empty value;
                // names other than where are read but not stored.
                var name = separator < 0 ? parameter : parameter.Substring(0, separator);
                var value = separator < 0 ? string.Empty : Uri.UnescapeDataString(parameter.Substring(separator + 1));

                // A blank where value is skipped and leaves WhereExpression null; when the query
                // holds where twice, the later one replaces the earlier.
                if (string.Equals(name, "where", StringComparison.OrdinalIgnoreCase) && value.Trim().Length > 0)
                    parameters.WhereExpression = new WhereParser(value).Parse();
            }

            SDataQueryParameters = parameters;
        }

        /// <summary>
        /// Splits on '&amp;' outside single-quoted text: "where=name eq 'A&amp;B'&amp;count=5"
        /// yields "where=name eq 'A&amp;B'" and "count=5". A doubled quote toggles the state twice
        /// and so leaves it unchanged.
        /// </summary>
        private static IEnumerable<string> SplitQuery(string query)
        {
            var start = 0;
            var inLiteral = false;
            for (var i = 0; i < query.Length; i++)
            {
                if (query[i] == '\'')
                    inLiteral = !inLiteral;
                else if (query[i] == '&' && !inLiteral)
                {
                    yield return query.Substring(start, i - start);
                    start = i + 1;
                }
            }
            // The text after the last '&' is always yielded, so an empty query yields one empty
            // string and a trailing '&' yields an empty last piece.
            yield return query.Substring(start);
        }

        /// <summary>
        /// Recursive descent parser of the where language: or, and, not; eq, ne, gt, ge, lt, le,
        /// like, in (...), between ... and ...; +, -, mul, div (also * and /); parentheses;
        /// 'text' ('' stands for a quote), numbers, @date@, true, false, null and field names.
        /// </summary>
        private class WhereParser
        {
            private readonly string _text;
            /// <summary>
            /// Index of the next unread character; each Read, Try and Skip method advances it past
            /// what it consumes, and Error reports it.
            /// </summary>
            private int _pos;

            public WhereParser(string text)
            {
                _text = text;
            }

            public IExpression Parse()
            {
                // Each level calls the next tighter one, giving the precedence order or, and, not,
                // comparison, additive, multiplicative, primary.
                var expression = ParseOr();
                SkipBlanks();
                // Leftover text is an error: in "a eq 1 b" the comparison ends after 1 and this
                // throws "unexpected 'b'" at position 7. A chain such as "a eq b eq c" also ends
                // here, since a comparison takes only one operator.
                if (_pos < _text.Length)
                    throw Error("unexpected '" + _text.Substring(_pos) + "'");
                return expression;
            }

            private IExpression ParseOr()
            {
                var first = ParseAnd();
                // PeekKeyword restores the position, so a single operand is returned as it is and
                // only two or more operands build a LogicalOrExpression holding all of them as
                // children.
                if (!PeekKeyword("or"))
                    return first;

                var or = new LogicalOrExpression(first);
                while (TryKeyword("or"))
                    or.Children.Add(ParseAnd());
                return or;
            }

            /// <summary>
            /// and binds tighter than or: "a eq 1 or b eq 2 and c eq 3" gives an or of the first
            /// comparison and an and of the other two.
            /// </summary>
            private IExpression ParseAnd()
            {
                var first = ParseNot();
                if (!PeekKeyword("and"))
                    return first;

                var and = new LogicalAndExpression(first);
                while (TryKeyword("and"))
                    and.Children.Add(ParseNot());
                return and;
            }

            private IExpression ParseNot()
            {
                // not recurses into itself, so "not not x" nests two NotExpressions, and it binds
                // looser than comparisons: "not a eq 1" negates the whole comparison.
                if (TryKeyword("not"))
                    return new NotExpression(ParseNot());
                return ParseComparison();
            }

            private IExpression ParseComparison()
            {
                // When no operator follows, the operand itself is returned, which lets a bare
                // field or literal stand as a condition.
                var left = ParseAdditive();

                if (TryKeyword("eq")) return new EqualsExpression(left, ParseAdditive());
                if (TryKeyword("ne")) return new NotEqualsExpression(left, ParseAdditive());
                if (TryKeyword("gt")) return new GreaterThanExpression(left, ParseAdditive());
                if (TryKeyword("ge")) return new GreaterThanOrEqualExpression(left, ParseAdditive());
                if (TryKeyword("lt")) return new LessThanExpression(left, ParseAdditive());
                if (TryKeyword("le")) return new LessThanOrEqualExpression(left, ParseAdditive());

                if (TryKeyword("like"))
                {
                    // The pattern comes from ParsePrimary and must be a quoted text; a field or
                    // number pattern throws. The text is passed on as written, with
                    // LikeMatchmode.Exact.
                    var pattern = ParsePrimary() as LiteralExpression;
                    if (pattern == null || !(pattern.Value is string))
                        throw Error("like needs a text literal");
                    return new LikeExpression(left, (string)pattern.Value, LikeMatchmode.Exact);
                }

                if (TryKeyword("between"))
                {
                    var lower = ParseAdditive();
                    // The and of between is consumed here, before ParseAnd can see it: in "x
                    // between 1 and 5 and y eq 2" the first and closes the range and the second
                    // joins the two conditions.
                    if (!TryKeyword("and"))
                        throw Error("between without and");
                    return new BetweenExpression(left, lower, ParseAdditive());
                }

                if (TryKeyword("in"))
                {
                    Expect('(');
                    // At least one value is needed inside the parentheses; "x in ()" fails in
                    // ParsePrimary on ')'.
                    var arguments = new List<IExpression> { ParseAdditive() };
                    while (TrySymbol(','))
                        arguments.Add(ParseAdditive());
                    Expect(')');
                    return new InExpression(left, arguments);
                }

                return left;
            }

            private IExpression ParseAdditive()
            {
                var left = ParseMultiplicative();
                // Builds left-associative chains: "a - b + c" becomes Plus(Minus(a, b), c).
                while (true)
                {
                    if (TrySymbol('+')) left = new PlusExpression(left, ParseMultiplicative());
                    else if (TrySymbol('-')) left = new MinusExpression(left, ParseMultiplicative());
                    else return left;
                }
            }

            private IExpression ParseMultiplicative()
            {
                var left = ParsePrimary();
                while (true)
                {
                    // Symbol and keyword forms give the same node, so "a * b" and "a mul b" are
                    // equal; operands are primaries, so these bind tighter than + and -.
                    if (TrySymbol('*') || TryKeyword("mul")) left = new MultiplyExpression(left, ParsePrimary());
                    else if (TrySymbol('/') || TryKeyword("div")) left = new DivideExpression(left, ParsePrimary());
                    else return left;
                }
            }

            private IExpression ParsePrimary()
            {
                SkipBlanks();
                if (_pos >= _text.Length)
                    throw Error("unexpected end");

                var c = _text[_pos];
                if (c == '(')
                {
                    _pos++;
                    var inner = ParseOr();
                    Expect(')');
                    // The parentheses stay in the tree as their own node around the inner
                    // expression.
                    return new ParanthesesExpression(inner);
                }

                if (c == '\'')
                    return new LiteralExpression(ReadText());

                if (c == '@')
                {
                    // The text between the two '@' signs is parsed as an invariant-culture date,
                    // and with RoundtripKind a trailing Z or offset sets its Kind. Text DateTime
                    // cannot read throws its own FormatException, without the position message.
                    var end = _text.IndexOf('@', _pos + 1);
                    if (end < 0)
                        throw Error("date literal without closing @");
                    var value = _text.Substring(_pos + 1, end - _pos - 1);
                    _pos = end + 1;
                    return new LiteralExpression(DateTime.Parse(value, CultureInfo.InvariantCulture, DateTimeStyles.RoundtripKind));
                }

                // A number starts with a digit, or with '.' followed by a digit, so ".5" is a
                // number and a lone '.' is not.
                if (char.IsDigit(c) || (c == '.' && _pos + 1 < _text.Length && char.IsDigit(_text[_pos + 1])))
                    return new LiteralExpression(ReadNumber());

                if (char.IsLetter(c) || c == '_' || c == '$')
                {
                    var word = ReadWord();
                    // true, false and null match in any case; every other word becomes a field
                    // with its spelling kept.
                    switch (word.ToLowerInvariant())
                    {
                        case "true": return new LiteralExpression(true);
                        case "false": return new LiteralExpression(false);
                        case "null": return new LiteralExpression(null);
                    }
                    return new FieldExpression(word);
                }

                throw Error("unexpected '" + c + "'");
            }

            private string ReadText()
            {
                var result = new System.Text.StringBuilder();
                _pos++;
                while (true)
                {
                    if (_pos >= _text.Length)
                        throw Error("text literal without closing quote");
                    if (_text[_pos] == '\'')
                    {
                        // Two quotes in a row stand for one quote and do not end the text: 'it''s'
                        // reads as it's.
                        if (_pos + 1 < _text.Length && _text[_pos + 1] == '\'')
                        {
                            result.Append('\'');
                            _pos += 2;
                            continue;
                        }
                        _pos++;
                        return result.ToString();
                    }
                    result.Append(_text[_pos++]);
                }
            }

            private object ReadNumber()
            {
                var start = _pos;
                // Digits and dots are read greedily, so "1.2.3" is taken whole and then rejected
                // by the decimal parse below.
                while (_pos < _text.Length && (char.IsDigit(_text[_pos]) || _text[_pos] == '.'))
                    _pos++;
                var number = _text.Substring(start, _pos - start);

                // A number without a dot becomes the smallest type that holds it: "12" gives int
                // 12, "3000000000" gives a long, and one too big for long falls through to
                // decimal.
                if (number.IndexOf('.') < 0)
                {
                    if (int.TryParse(number, NumberStyles.None, CultureInfo.InvariantCulture, out var i))
                        return i;
                    if (long.TryParse(number, NumberStyles.None, CultureInfo.InvariantCulture, out var l))
                        return l;
                }
                if (decimal.TryParse(number, NumberStyles.AllowDecimalPoint, CultureInfo.InvariantCulture, out var d))
                    return d;
                throw Error("invalid number '" + number + "'");
            }

            private string ReadWord()
            {
                var start = _pos;
                // Dots and '$' belong to a word, so "Customer.Name" reads as one field name.
                while (_pos < _text.Length && (char.IsLetterOrDigit(_text[_pos]) || _text[_pos] == '_' || _text[_pos] == '.' || _text[_pos] == '$'))
                    _pos++;
                return _text.Substring(start, _pos - start);
            }

            private bool PeekKeyword(string keyword)
            {
                var saved = _pos;
                var found = TryKeyword(keyword);
                _pos = saved;
                return found;
            }

            private bool TryKeyword(string keyword)
            {
                SkipBlanks();
                // The match ignores case and starts after blanks; the position moves only when the
                // keyword is found.
                if (_pos + keyword.Length > _text.Length
                    || string.Compare(_text, _pos, keyword, 0, keyword.Length, StringComparison.OrdinalIgnoreCase) != 0)
                    return false;

                var end = _pos + keyword.Length;
                // The keyword must end at a word boundary, so "order" is not read as "or" followed
                // by "der", and "android" does not match "and".
                if (end < _text.Length && (char.IsLetterOrDigit(_text[end]) || _text[end] == '_'))
                    return false;

                _pos = end;
                return true;
            }

            private bool TrySymbol(char symbol)
            {
                SkipBlanks();
                if (_pos < _text.Length && _text[_pos] == symbol)
                {
                    _pos++;
                    return true;
                }
                return false;
            }

            private void Expect(char symbol)
            {
                if (!TrySymbol(symbol))
                    throw Error("'" + symbol + "' expected");
            }

            private void SkipBlanks()
            {
                while (_pos < _text.Length && char.IsWhiteSpace(_text[_pos]))
                    _pos++;
            }

            private FormatException Error(string message)
            {
                // The position is _pos when the error is built, counted from zero in the decoded
                // where value.
                return new FormatException(string.Format(CultureInfo.InvariantCulture, "Invalid where expression at position {0}: {1}", _pos, message));
            }
        }
    }

    /// <summary>
    /// Query parameters of an SData URL.
    /// </summary>
    public class SDataQueryParameters
    {
        /// <summary>
        /// The parsed where parameter, null when the URL has none.
        /// </summary>
        public IExpression WhereExpression { get; set; }
    }
}
