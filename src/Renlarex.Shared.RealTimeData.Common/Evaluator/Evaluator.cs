/*
 * Parses and evaluates a formula string in a single left-to-right pass with an operator stack and
 * an operand stack. Numbers, quoted strings, #date# literals, TRUE/FALSE/CRLF and function results
 * become typed operands, and each incoming operator first has Compute reduce the pending operators
 * of equal or higher precedence. Closing a function's parenthesis hands its arguments to
 * ComputeFunction, which checks their count against the shared function table that
 * InitFunctionList builds lazily, pops them in reverse and pushes one typed result. A well-formed
 * expression leaves exactly one operand, which Evaluate returns boxed and reports through its type
 * argument; for example "2+3*4" gives Integer 14.
 */
using System;
using System.Collections.Generic;
using System.Globalization;
using Renlarex.Core.Logging;
using Renlarex.Shared.RealTimeData.Common.MacroInterpreter;

namespace Renlarex.Shared.RealTimeData.Common.Evaluator
{
    /// <summary>
    /// The class keeps no per-call state between evaluations. Its only shared state is the function
    /// table: every Evaluate call fills it on first use and then reads it to validate function
    /// names and argument counts.
    /// </summary>
    public static class Evaluator
    {
        #region Properties and Indexers

        /// <summary>
        /// Maps each function name to its argument count and result type. The name is stored
        /// upper-case and includes its opening parenthesis, such as "ABS(". Keys must keep that
        /// form because the scanner looks functions up by the word it built, "(" included.
        /// </summary>
        private static readonly Dictionary<string, FunctionDefinition> FunctionList = new Dictionary<string, FunctionDefinition>();

        #endregion

        #region Methods

        /// <summary>Von außen verfügbare Funktionen zurückgeben</summary>
        public static Dictionary<string, FunctionDefinition> GetFunctionList()
        {
            // Fills the table first, so callers get the full function set even if no expression
            // has been evaluated yet.
            InitFunctionList();
            // Returns the same dictionary instance the evaluator reads. Entries a caller adds or
            // removes therefore change which function names parse and which argument counts are
            // checked.
            return FunctionList;
        }

        /// <summary>
        /// Auswerten
        /// </summary>
        public static object Evaluate(MacroHandler handler, string expression)
        {
            // This overload throws the result type away. Undefined is only the starting value of
            // the ref argument; the main overload overwrites it.
            var dataType = Enumerations.DataTypeSimple.Undefined;
            // Calculation errors are not suppressed here, so a zero divisor or a failing function
            // raises an exception.
            return Evaluate(handler, expression, ref dataType, false);
        }

        /// <summary>
        /// Auswerten
        /// </summary>
        public static object Evaluate(MacroHandler handler, string expression, ref Enumerations.DataTypeSimple dataType)
        {
            // Calculation errors are not suppressed. dataType receives the type of the single
            // result, or Undefined when no single result remains.
            return Evaluate(handler, expression, ref dataType, false);
        }

        /// <summary>
        /// Auswerten
        /// </summary>
        public static object Evaluate(MacroHandler handler, string expression, ref Enumerations.DataTypeSimple dataType, bool suppressCalculationErrors)
        {
            // tokenType records what the scanner expects next: Operand at the start and after an
            // operator or comma, Operator after a complete value, and OperandOrOperator while
            // digits are being read. Most parse errors come from a token arriving in a state that
            // forbids it.
            var tokenType = TokenType.Operand;
            // The expression length is only the initial capacity; the stacks grow beyond it if
            // needed.
            var stackOperator = new Stack<Operator>(expression.Length);
            var stackOperand = new Stack<Operand>(expression.Length);

            // Collects the digits and at most one decimal point of the number being read. The text
            // becomes a Decimal operand, converted with the invariant culture, once an operator,
            // operator word, comma, closing parenthesis or the end of the expression follows.
            var number = string.Empty;

            // Function names are checked against the table during scanning, so the table must be
            // filled before the loop starts.
            InitFunctionList();

            // i is declared outside the loop because its final value is the error position after
            // the loop. The token branches also move it forward past multi-character tokens such
            // as words, literals and two-character operators.
            var i = 0;
            for (; i < expression.Length; i++)
            {
                // Reads one character; Convert.ToChar on a one-character substring gives the same
                // char as indexing.
                var c = Convert.ToChar(expression.Substring(i, 1), CultureInfo.InvariantCulture);
                if (char.IsDigit(c))
                {
                    // A digit directly after a complete value is a parse error, as in "1 2" or a
                    // digit right after a string literal. The space branch switches the state to
                    // Operator after a number for this purpose.
                    if (tokenType == TokenType.Operator)
                    {
                        throw new EvaluatorParseException(expression, i);
                    }
                    number += c;
                    // While digits are read, the state allows either more digits or an operator to
                    // follow.
                    tokenType = TokenType.OperandOrOperator;
                }
                else if (char.IsLetter(c))
                {
                    // A letter starts a word that is collected upper-case, so operator words,
                    // constants and function names match in any letter case. The word ends as an
                    // operator word, as a constant, or as a function name followed by "(".
                    var word = c.ToString(CultureInfo.InvariantCulture).ToUpperInvariant();
                    var wordCompleted = false;
                    var wordCompleted2 = false;
                    int j;
                    // The loop stops once the word is classified or ends in "(". When a stop goes
                    // through continue, the for increment still runs, so j ends one past the
                    // delimiter; the index arithmetic after the loop relies on that.
                    for (j = i + 1; j < expression.Length && !wordCompleted && !wordCompleted2 && !word.EndsWith("(", StringComparison.Ordinal); j++)
                    {
                        c = Convert.ToChar(expression.Substring(j, 1), CultureInfo.InvariantCulture);
                        // Operator erkannt ?
                        if (word == "MOD" || word == "NOT" || word == "AND" || word == "OR" || word == "XOR")
                        {
                            // An operator word is recognised only when the next character is a
                            // space, "(", "-" or "+". A longer name such as ORDER therefore keeps
                            // growing instead of splitting after OR, and NOT(…) or AND-1 still
                            // split. The delimiter itself is left to the main loop.
                            if (" (-+".IndexOf(c) >= 0)
                            {
                                wordCompleted = true;
                                continue;
                            }
                        }
                        // Konstante erkannt ?
                        if (word == "FALSE" || word == "TRUE" || word == "CRLF")
                        {
                            // Constants end at a space, comma, closing parenthesis or comparison
                            // sign, so TRUE=FALSE and IIF(TRUE,1,2) split correctly, while TRUEX
                            // stays one word.
                            if (" ,)<=>".IndexOf(c) >= 0)
                            {
                                wordCompleted2 = true;
                                continue;
                            }
                        }
                        // Letters, digits and spaces extend the word. A space lets "ABS (" work
                        // because trailing spaces are trimmed before the "(" is added, but a space
                        // followed by more letters joins both parts into one word, which then
                        // fails as an unknown name.
                        if (char.IsNumber(c) || char.IsLetter(c) || c == ' ')
                        {
                            word += c.ToString(CultureInfo.InvariantCulture).ToUpperInvariant();
                        }
                        else if (c == '(')
                        {
                            // Trimming makes "ABS (" and "ABS(" the same key. A word followed by
                            // "(" that is not in the table raises EvaluatorFunctionNameException
                            // with the word's start position.
                            word = word.TrimEnd();
                            word += c.ToString(CultureInfo.InvariantCulture);
                            if (!FunctionList.ContainsKey(word))
                            {
                                throw new EvaluatorFunctionNameException(i, word);
                            }
                        }
                        else
                        {
                            // Any other character right after a name, such as "." or "*", is a
                            // parse error reported at the start of the word.
                            throw new EvaluatorParseException(expression, i);
                        }
                    }
                    // A constant that reaches the end of the expression has no delimiter, so it is
                    // classified here. j is raised by one to match what a delimiter would have
                    // left, which keeps i = j - 2 pointing at the last character of the word.
                    if (!wordCompleted2)
                    {
                        if (word == "FALSE" || word == "TRUE" || word == "CRLF")
                        {
                            wordCompleted2 = true;
                            j++;
                        }
                    }

                    if (wordCompleted)
                    {
                        // NOT is a prefix operator, so it is refused right after a complete value,
                        // as in "TRUE NOT".
                        if (word == "NOT")
                        {
                            if (tokenType == TokenType.Operator)
                            {
                                throw new EvaluatorParseException(expression, i);
                            }
                        }
                        else 
                        {
                            // Binary operator words need a value before them, so "AND 1" at the
                            // start or after another operator is a parse error.
                            if (tokenType == TokenType.Operand)
                            {
                                throw new EvaluatorParseException(expression, i);
                            }
                        }
                        // A number read just before the operator word, as in "5 MOD 2", must be on
                        // the operand stack before the reduction below can use it.
                        if (!string.IsNullOrEmpty(number))
                        {
                            stackOperand.Push(new Operand(Convert.ToDecimal(number, CultureInfo.InvariantCulture), i));
                            number = string.Empty;
                        }
                        // Each word is replaced by the one-letter code that the operator stack and
                        // Compute use, after pending operators of equal or higher precedence are
                        // reduced. From loosest to tightest, the stop sets give XOR, OR, AND, NOT,
                        // comparisons, & + -, MOD, \, * / %, ^, and then unary minus and plus.
                        switch (word)
                        {
                            case "MOD":
                                word = "M";
                                // MOD reduces pending ^, * / %, \ and earlier MOD, but waits
                                // behind & + -, comparisons and the logical operators.
                                Compute(stackOperator, stackOperand, "(XOAN<>=KGU&+-", suppressCalculationErrors, i, expression);
                                break;
                            case "NOT":
                                // NOT
                                word = "N";
                                // NOT reduces every pending operator except XOR, OR, AND and an
                                // opening parenthesis or function. A pending NOT is reduced too,
                                // so it must already have its operand on the stack.
                                Compute(stackOperator, stackOperand, "(XOA", suppressCalculationErrors, i, expression);
                                break;
                            case "AND":
                                // AND
                                word = "A";
                                // AND also reduces pending NOT and AND together with everything
                                // tighter, so "A AND B AND C" is grouped from the left.
                                Compute(stackOperator, stackOperand, "(XO", suppressCalculationErrors, i, expression);
                                break;
                            case "OR":
                                // OR
                                word = "O";
                                // OR also reduces pending AND and OR and stops only at XOR or a
                                // parenthesis.
                                Compute(stackOperator, stackOperand, "(X", suppressCalculationErrors, i, expression);
                                break;
                            case "XOR":
                                // XOR
                                word = "X";
                                // XOR is the loosest operator and reduces everything back to the
                                // nearest opening parenthesis or function.
                                Compute(stackOperator, stackOperand, "(", suppressCalculationErrors, i, expression);
                                break;
                        }
                        stackOperator.Push(new Operator(word));
                        tokenType = TokenType.Operand;
                        // Puts the next iteration on the delimiter, which still has to be handled,
                        // for example the "(" in "NOT(". In "1 AND 2" the word starts at index 2
                        // and the space at index 5 ends it with j = 6, so i becomes 4 and the loop
                        // continues at 5.
                        i = j - 2;
                    }
                    else if (wordCompleted2)
                    {
                        // TRUE and FALSE become Boolean operands, and CRLF becomes the platform's
                        // newline string.
                        switch (word)
                        {
                            case "FALSE":
                                stackOperand.Push(new Operand(false, Enumerations.DataTypeSimple.Boolean, i));
                                break;
                            case "TRUE":
                                stackOperand.Push(new Operand(true, Enumerations.DataTypeSimple.Boolean, i));
                                break;
                            case "CRLF":
                                stackOperand.Push(new Operand(Environment.NewLine, Enumerations.DataTypeSimple.String, i));
                                break;
                            default:
                                throw new EvaluatorParseException(expression, i);
                        }
                        // A constant is a complete value, so an operator must come next. i = j - 2
                        // again leaves the delimiter for the next iteration.
                        tokenType = TokenType.Operator;
                        i = j - 2;
                    }
                    else
                    {
                        // Function
                        if (tokenType == TokenType.Operator)
                        {
                            throw new EvaluatorParseException(expression, i);
                        }
                        // A word that is neither an operator word nor a constant must be a
                        // function call. A bare name, or an operator word at the very end of the
                        // expression, is a parse error.
                        if (!word.EndsWith("(", StringComparison.Ordinal))
                        {
                            throw new EvaluatorParseException(expression, i);
                        }
                        // Stores the current operand count with the function, so at ")" the number
                        // of arguments is the growth of the stack since then. In "1+ROUND(2.5,0)"
                        // the count stored is 1, and the two arguments raise the stack to 3.
                        stackOperator.Push(new Operator(word, stackOperand.Count));
                        // i = j - 1 points at the "(" itself, so the next iteration starts at the
                        // first argument. tokenType is not changed here, so an argument or ")"
                        // must follow.
                        i = j - 1;
                    }
                }
                else
                {
                    // Einfache Zeichen oder Operator
                    switch (c)
                    {
                        // A space after a number switches the state to Operator so that a second
                        // number is rejected. The number stays pending until an operator, comma,
                        // parenthesis or the end of the expression.
                        case ' ':
                            if (!string.IsNullOrEmpty(number))
                            {
                                tokenType = TokenType.Operator;
                            }
                            break;

                        // A decimal point is accepted once per number. A second point, as in
                        // "1.2.3", or a point after a complete value raises a parse error.
                        case '.':
                            if (tokenType == TokenType.Operator)
                            {
                                throw new EvaluatorParseException(expression, i);
                            }
                            if (number.IndexOf('.') < 0)
                            {
                                number += c;
                                tokenType = TokenType.Operand;
                            }
                            else
                            {
                                throw new EvaluatorParseException(expression, i);
                            }
                            break;

                        case '"':
                            // A string literal may start only where a value is expected and no
                            // number is pending. Errors here are reported one position past the
                            // opening quote.
                            if ((tokenType == TokenType.Operator) || (!string.IsNullOrEmpty(number)))
                            {
                                throw new EvaluatorParseException(expression, i + 1);
                            }
                            // Zeichenkette suchen
                            {
                                // Collects characters up to the closing quote. With the pairing
                                // rule below, the input "a""b" between the outer quotes yields
                                // a"b.
                                var @string = "";
                                var stringCompleted = false;
                                int j;
                                for (j = i + 1; j < expression.Length && !stringCompleted; j++)
                                {
                                    c = Convert.ToChar(expression.Substring(j, 1), CultureInfo.InvariantCulture);
                                    // At the last character there is no following character; a
                                    // space is used for c2, which can never form a quote pair.
                                    var c2 = expression.Length > j + 1 ? Convert.ToChar(expression.Substring(j + 1, 1), CultureInfo.InvariantCulture) : ' ';
                                    var escapedQuote = (c == '"') && (c2 == '"'); // "" ist der Escape-Befehl zum Speichern von " in einem String
                                    if ((c == '"') && (!escapedQuote))
                                    {
                                        stringCompleted = true;
                                    }
                                    else
                                    {
                                        @string += c.ToString(CultureInfo.InvariantCulture);
                                        if (escapedQuote)
                                        {
                                            // Skips the first quote of the pair, which was just
                                            // added; the loop's own increment then moves past the
                                            // second one.
                                            j++;
                                        }
                                    }
                                }
                                // An unterminated literal raises a parse error. On success, i
                                // becomes the index of the closing quote, so scanning resumes
                                // after it with a complete value read.
                                if (stringCompleted)
                                {
                                    stackOperand.Push(new Operand(@string, i + 1));
                                    i = j - 1;
                                    tokenType = TokenType.Operator;
                                }
                                else
                                {
                                    throw new EvaluatorParseException(expression, i + 1);
                                }
                            }
                            break;

                        case '#':
                            // A date literal between '#' characters may start only where a value
                            // is expected. On the operator stack '#' is the code for unary minus,
                            // but that code never comes from input, so the two uses do not
                            // collide.
                            if (tokenType == TokenType.Operator || !string.IsNullOrEmpty(number))
                            {
                                throw new EvaluatorParseException(expression, i);
                            }
                            // Datum
                            {
                                // Collects the text up to the next '#'. There is no escape, so a
                                // literal cannot contain '#'.
                                var @string = "";
                                var stringCompleted = false;
                                int j;
                                for (j = i + 1; j < expression.Length && !stringCompleted; j++)
                                {
                                    c = Convert.ToChar(expression.Substring(j, 1), CultureInfo.InvariantCulture);
                                    if (c == '#')
                                    {
                                        stringCompleted = true;
                                    }
                                    else
                                    {
                                        @string += c.ToString(CultureInfo.InvariantCulture);
                                    }
                                }
                                if (stringCompleted)
                                {
                                    bool timeEx;
                                    // Text starting with "T" is a time of day. A fixed date is put
                                    // in front so that DateTime.TryParse accepts it, and only the
                                    // time part is kept below.
                                    if (@string.StartsWith("T"))
                                    {
                                        // time
                                        @string = "2014-06-26" + @string;
                                        timeEx = true;
                                    }
                                    else
                                    {
                                        timeEx = false;
                                    }

                                    // The empty literal "##" becomes an empty String operand
                                    // rather than a date.
                                    if (string.IsNullOrEmpty(@string))
                                    {
                                        // leeres Datum
                                        stackOperand.Push(new Operand(@string, Enumerations.DataTypeSimple.String, i + 1));
                                    }
                                    else
                                    {
                                        DateTime d;
                                        // The text is parsed with the invariant culture,
                                        // independent of the machine's regional settings. Text
                                        // that does not parse raises a parse error one position
                                        // past the opening '#'.
                                        if (DateTime.TryParse(@string, CultureInfo.InvariantCulture, DateTimeStyles.None, out d))
                                        {
                                            // A time literal becomes "HH:mm:ss" text typed Time,
                                            // so "#T08:05#" gives "08:05:00". Times are later
                                            // compared as this text.
                                            if (timeEx)
                                            {
                                                stackOperand.Push(new Operand(d.ToString(@"HH:mm:ss"), Enumerations.DataTypeSimple.Time, i + 1)); // ohne Millisecond
                                            }
                                            else
                                            {
                                                // A "T" inside the text marks a date with a time.
                                                // The Operand constructor still types a value whose
                                                // hour, minute and second are zero as Date.
                                                if (@string.IndexOf("T", StringComparison.Ordinal) >= 0)
                                                {
                                                    stackOperand.Push(new Operand(d, Enumerations.DataTypeSimple.DateTime, i + 1));
                                                }
                                                else
                                                {
                                                    stackOperand.Push(new Operand(d, Enumerations.DataTypeSimple.Date, i + 1));
                                                }
                                            }
                                        }
                                        else
                                        {
                                            throw new EvaluatorParseException(expression, i + 1);
                                        }
                                    }
                                    // i moves to the closing '#', so scanning resumes after the
                                    // literal and an operator must follow.
                                    i = j - 1;
                                    tokenType = TokenType.Operator;
                                }
                                else
                                {
                                    throw new EvaluatorParseException(expression, i + 1);
                                }
                            }

                            break;

                        case '[':
                            if (tokenType == TokenType.Operator || !string.IsNullOrEmpty(number))
                            {
                                throw new EvaluatorParseException(expression, i);
                            }
                            //Wort suchen
                            {
                                var stringCompleted = false;
                                int j;
                                for (j = i + 1; j < expression.Length && !stringCompleted; j++)
                                {
                                    c = Convert.ToChar(expression.Substring(j, 1), CultureInfo.InvariantCulture);
                                    if (c == ']')
                                    {
                                        stringCompleted = true;
                                    }
                                }
                            }
                            break;

                        case '%':
                        case '&':
                        case '*':
                        case '+':
                        case '-':
                        case '/':
                        case '<':
                        case '=':
                        case '>':
                        case '\\':
                        case '^':
                            // Where a value is expected, '-' and '+' become the unary codes '#'
                            // and '$', so "-3" and "2*-3" parse. Any other operator in that
                            // position, as in "*3", is a parse error.
                            if (tokenType == TokenType.Operand)
                            {
                                if (c == '-')
                                {
                                    c = '#';
                                }
                                else if (c == '+')
                                {
                                    c = '$'; // unary +
                                }
                                else
                                {
                                    throw new EvaluatorParseException(expression, i);
                                }
                            }
                            var increment = 0;
                            // '<' and '>' may start a two-character operator. The pair is mapped
                            // to one code (K for <=, G for >=, U for <>), and increment skips its
                            // second character. The length check keeps Substring inside the string
                            // when '<' or '>' is the last character.
                            if (c == '<' || c == '>')
                            {
                                if (i + 1 < expression.Length)
                                {
                                    switch (expression.Substring(i, 2))
                                    {
                                        case "<=":
                                            c = 'K';
                                            increment = 1;
                                            break;

                                        case ">=":
                                            c = 'G';
                                            increment = 1;
                                            break;

                                        case "<>":
                                            c = 'U';
                                            increment = 1;
                                            break;
                                    }
                                }
                            }
                            // Einen eventuellen letzten Operand speichern
                            if (!string.IsNullOrEmpty(number))
                            {
                                stackOperand.Push(new Operand(Convert.ToDecimal(number, CultureInfo.InvariantCulture), i));
                                number = string.Empty;
                            }
                            // Und den aktuellen Operator gleich ausführen. wenn dieser eine Operator vorher gefunden wurde
                            switch (c)
                            {
                                case '^':
                                    // Exponentiation reduces pending unary signs and an earlier ^.
                                    // So "2^3^2" is (2^3)^2 = 64, and "-2^2" is (-2)^2 = 4.
                                    Compute(stackOperator, stackOperand, "(XOAN<>=KGU&+-M\\\\*/%", suppressCalculationErrors, i, expression);
                                    break;

                                case '#':
                                case '$':
                                    // Unary signs reduce only earlier unary signs, so in "2^-2"
                                    // the pending ^ waits and the result is 2^(-2) = 0.25.
                                    Compute(stackOperator, stackOperand, "(XOAN<>=KGU&+-M\\\\*/%^", suppressCalculationErrors, i, expression);
                                    break;

                                case '%':
                                case '*':
                                case '/':
                                    // *, / and % share one level and are reduced from the left: in
                                    // "8/2*3" the '*' first reduces 8/2 = 4 and then gives 12. A
                                    // pending + stays waiting.
                                    Compute(stackOperator, stackOperand, "(XOAN<>=KGU&+-M\\\\", suppressCalculationErrors, i, expression);
                                    break;

                                case '\\':
                                    // Integer division sits just below * / %, so "7\2*2" is 7\4 =
                                    // 1.
                                    Compute(stackOperator, stackOperand, "(XOAN<>=KGU&+-M", suppressCalculationErrors, i, expression);
                                    break;

                                case '&':
                                case '+':
                                case '-':
                                    // &, + and - share one level below MOD, so "1+7 MOD 4" is 1+3
                                    // = 4 and "1-2+3" is evaluated from the left as 2.
                                    Compute(stackOperator, stackOperand, "(XOAN<>=KGU", suppressCalculationErrors, i, expression);
                                    break;

                                case '<':
                                case '=':
                                case '>':
                                case 'G':
                                case 'K':
                                case 'U':
                                    // Comparisons finish all arithmetic first and stop only at the
                                    // logical operators and parentheses, so "1+1=2" compares 2
                                    // with 2.
                                    Compute(stackOperator, stackOperand, "(XOAN", suppressCalculationErrors, i, expression);
                                    break;
                            }
                            // The pushed code is always one character. For a two-character
                            // operator, increment then moves i onto its second character, and the
                            // loop increment passes it.
                            stackOperator.Push(new Operator(c.ToString(CultureInfo.InvariantCulture)));
                            tokenType = TokenType.Operand;
                            // i ggf. erhöhen falls vorher ein kleiner-gleich operator erkannt wurde
                            i += increment;
                            break;

                        case '(':
                            if (tokenType == TokenType.Operator)
                            {
                                throw new EvaluatorParseException(expression, i);
                            }
                            stackOperator.Push(new Operator(c.ToString(CultureInfo.InvariantCulture)));
                            break;

                        case ')':
                            // A ")" where a value is expected is accepted only for an empty
                            // argument list: ISEMPTY() or a function declared with no parameters,
                            // such as PI().
                            if (tokenType == TokenType.Operand)
                            {
                                if (!string.Equals(stackOperator.Peek().OperatorString, "ISEMPTY("))
                                {
                                    if (FunctionList[stackOperator.Peek().OperatorString].ParameterCount != 0)
                                    {
                                        throw new EvaluatorParseException(expression, i);
                                    }
                                }
                            }
                            // A number just before ")" is pushed so the reduction below includes
                            // it.
                            if (!string.IsNullOrEmpty(number))
                            {
                                stackOperand.Push(new Operand(Convert.ToDecimal(number, CultureInfo.InvariantCulture), i));
                                number = string.Empty;
                            }
                            // und bis zum öffnenden Klammerzeichen auswerten
                            Compute(stackOperator, stackOperand, "(", suppressCalculationErrors, i, expression);
                            // With no operator left there was no matching "(" or function, as in
                            // "1)", so a parse error is raised.
                            if (stackOperator.Count == 0)
                            {
                                throw new EvaluatorParseException(expression, i);
                            }

                            // The top is now "(" or a function. A plain parenthesis is just
                            // dropped; a function is evaluated with the operands stacked since it
                            // was opened, and its result becomes a complete value.
                            var stackOperatorElement = stackOperator.Pop();
                            // Funktion auflösen und ausführen
                            if (stackOperatorElement.OperatorString != "(")
                            {
                                ComputeFunction(handler, stackOperatorElement, stackOperand, suppressCalculationErrors, i, expression);
                                tokenType = TokenType.Operator;
                            }
                            break;

                        case ',':
                            // A comma needs a preceding argument, so "F(,1)" or "F(1,,2)" fails.
                            // The pending argument is then reduced up to the function's own "(" so
                            // it leaves one operand on the stack.
                            if (tokenType == TokenType.Operand)
                            {
                                throw new EvaluatorParseException(expression, i);
                            }
                            if (!string.IsNullOrEmpty(number))
                            {
                                stackOperand.Push(new Operand(Convert.ToDecimal(number, CultureInfo.InvariantCulture), i));
                                number = string.Empty;
                            }
                            // und bis zum öffnenden Klammerzeichen auswerten
                            Compute(stackOperator, stackOperand, "(", suppressCalculationErrors, i, expression);
                            // A comma with no open parenthesis or function on the stack, as in
                            // "1,2", is a parse error. After a comma the next argument is
                            // expected.
                            if (stackOperator.Count == 0)
                            {
                                throw new EvaluatorParseException(expression, i);
                            }
                            tokenType = TokenType.Operand;
                            break;

                        default:
                            // Any other character, such as ';' or '!', is a parse error at its
                            // position.
                            throw new EvaluatorParseException(expression, i);
                    }
                }
            }

            // A number that ends the expression has had no terminator, so it is pushed here.
            if (!string.IsNullOrEmpty(number))
            {
                stackOperand.Push(new Operand(Convert.ToDecimal(number, CultureInfo.InvariantCulture), i));
            }
            if (stackOperator.Count > 0)
            {
                // An operator ending in "(" at this point is an unclosed parenthesis or function,
                // as in "ABS(1", and is reported at the end position.
                foreach (var op in stackOperator)
                {
                    if (op.OperatorString.EndsWith("(", StringComparison.Ordinal))
                    {
                        throw new EvaluatorParseException(expression, i);
                    }
                }
                // The empty stop set reduces every remaining operator, from the top of the stack
                // down.
                Compute(stackOperator, stackOperand, "", suppressCalculationErrors, i, expression);
            }
            // A result needs no operators left and exactly one operand. Otherwise, for example for
            // an empty expression, the method returns an empty string with type Undefined.
            if ((stackOperator.Count == 0) && (stackOperand.Count == 1))
            {
                var result = stackOperand.Pop();
                // The returned object matches the reported type: bool, int, decimal, DateTime for
                // both Date and DateTime, and the "HH:mm:ss" string for Time.
                dataType = result.OperandType;
                switch (dataType)
                {
                    case Enumerations.DataTypeSimple.Boolean:
                        return result.OperandBoolean;

                    case Enumerations.DataTypeSimple.Integer:
                        return result.OperandInteger;

                    case Enumerations.DataTypeSimple.Decimal:
                        return result.OperandDecimal;

                    case Enumerations.DataTypeSimple.Date:
                        return result.OperandDate;

                    case Enumerations.DataTypeSimple.DateTime:
                        return result.OperandDateTime;

                    case Enumerations.DataTypeSimple.Time:
                        return result.OperandTime;

                    case Enumerations.DataTypeSimple.String:
                        return result.OperandString;
                }
            }
            dataType = Enumerations.DataTypeSimple.Undefined;
            return "";
        }

        // Auswertet bis maximal calculateUntil
        private static void Compute(Stack<Operator> operators, Stack<Operand> operands, string calculateUntil, bool suppressNullDivision, int currentPosition, string expression)
        {
            // left is shared across iterations. The unary codes '#', '$' and 'N' pop only right;
            // binary operators pop right first and then left, because the left operand was pushed
            // earlier.
            Operand left = null;
            var done = false;
            while (operators.Count > 0 && !done)
            {
                // The loop stops when the last character of the top operator is in calculateUntil.
                // Function operators end with "(", so every stop set that lists "(" halts at a
                // function exactly as at a plain parenthesis. With an empty set nothing halts the
                // loop.
                done = calculateUntil.IndexOf(operators.Peek().OperatorString.Substring(operators.Peek().OperatorString.Length - 1), StringComparison.Ordinal) >= 0;
                if (!done)
                {
                    var @operator = string.Empty;
                    if (operators.Count > 0)
                    {
                        @operator = operators.Pop().OperatorString;
                    }
                    else
                    {
                        throw new EvaluatorParseException(expression, currentPosition);
                    }
                    Operand right;
                    // A missing operand, as in "1+" or a lone "-", is reported as a parse error at
                    // the current position.
                    if (operands.Count > 0)
                    {
                        right = operands.Pop();
                    }
                    else
                    {
                        throw new EvaluatorParseException(expression, currentPosition);
                    }
                    // unär z.B. -8
                    if ((@operator != "#") && (@operator != "$") && (@operator != "N"))
                    {
                        if (operands.Count > 0)
                        {
                            left = operands.Pop();
                        }
                        else
                        {
                            throw new EvaluatorParseException(expression, currentPosition);
                        }
                    }
                    switch (@operator)
                    {
                            #region calculation

                        case "^":
                            // Power is computed in double. Convert.ToDecimal throws
                            // OverflowException for NaN, infinity or values beyond decimal range,
                            // such as a negative base with a fractional exponent, and Compute has
                            // no handler for it.
                            var x1 = Convert.ToDouble(left.OperandDecimal);
                            var x2 = Convert.ToDouble(right.OperandDecimal);
                            operands.Push(new Operand(Convert.ToDecimal(Math.Pow(x1, x2)), currentPosition));
                            break;

                        case "#":
                            // Unary minus negates the Decimal view of the operand, so TRUE, read
                            // as -1, becomes 1.
                            operands.Push(new Operand(-right.OperandDecimal, currentPosition));
                            break;

                        case "$":
                            // Unary plus only converts to a number: a Boolean becomes 0 or -1, and
                            // a string raises EvaluatorInvalidCastException.
                            operands.Push(new Operand(right.OperandDecimal, currentPosition));
                            break;

                        case "-":
                            operands.Push(new Operand(left.OperandDecimal - right.OperandDecimal, currentPosition));
                            break;

                        case "+":
                            // + and - are numeric only and read both sides as decimals; strings
                            // are joined with & instead.
                            operands.Push(new Operand(left.OperandDecimal + right.OperandDecimal, currentPosition));
                            break;

                        case "&":
                            // & joins the text forms of both operands; non-string values go
                            // through OperandString's conversion first.
                            operands.Push(new Operand(left.OperandString + right.OperandString, currentPosition));
                            break;

                        case "*":
                            operands.Push(new Operand(left.OperandDecimal * right.OperandDecimal, currentPosition));
                            break;

                        case "/":
                            // With suppression on, a zero divisor is replaced by 1, so 5/0 yields
                            // 5. Otherwise EvaluatorDivideByZeroException is raised at the current
                            // position.
                            if (right.OperandDecimal == 0)
                            {
                                if (!suppressNullDivision)
                                {
                                    throw new EvaluatorDivideByZeroException(expression, currentPosition);
                                }
                                // Ersatzwert 1 = Division durch 1
                                right = new Operand(1, currentPosition);
                            }
                            operands.Push(new Operand(left.OperandDecimal / right.OperandDecimal, currentPosition));
                            break;

                        case "\\":
                            // Both operands are rounded to whole numbers before dividing, with
                            // Math.Round's default ties-to-even, and the quotient is truncated. So
                            // 7.6\2 is 8\2 = 4, 2.5\1 is 2, and -7\2 is -3.
                            left = new Operand(Math.Round(left.OperandDecimal), left.Position);
                            right = new Operand(Math.Round(right.OperandDecimal), right.Position);
                            if (right.OperandDecimal == 0)
                            {
                                if (!suppressNullDivision)
                                {
                                    throw new EvaluatorDivideByZeroException(expression, currentPosition);
                                }
                                // Ersatzwert 1 = Division durch 1
                                right = new Operand(1, currentPosition);
                            }
                            operands.Push(new Operand(Math.Truncate(left.OperandDecimal / right.OperandDecimal), currentPosition));
                            break;

                        case "%":
                            // % works on the unrounded values, and the sign of the result follows
                            // the dividend: 7.5 % 2 = 1.5 and -7 % 3 = -1.
                            if (right.OperandDecimal == 0)
                            {
                                if (!suppressNullDivision)
                                {
                                    throw new EvaluatorDivideByZeroException(expression, currentPosition);
                                }
                                // Ersatzwert 1 = Division durch 1
                                right = new Operand(1, currentPosition);
                            }
                            operands.Push(new Operand(left.OperandDecimal % right.OperandDecimal, currentPosition));
                            break;

                        case "M":
                            // MOD rounds both operands first, so 7.5 MOD 2 is 8 MOD 2 = 0, unlike
                            // 7.5 % 2.
                            left = new Operand(Math.Round(left.OperandDecimal), left.Position);
                            right = new Operand(Math.Round(right.OperandDecimal), right.Position);
                            if (right.OperandDecimal == 0)
                            {
                                if (!suppressNullDivision)
                                {
                                    throw new EvaluatorDivideByZeroException(expression, currentPosition);
                                }
                                // Ersatzwert 1 = Division durch 1
                                right = new Operand(1, currentPosition);
                            }
                            operands.Push(new Operand(left.OperandDecimal % right.OperandDecimal, currentPosition));
                            break;

                        case "<":
                            // Comparisons dispatch on the left operand's type and read the right
                            // one through the matching accessor. That accessor throws
                            // EvaluatorInvalidCastException when the right value cannot be read
                            // that way, such as a number compared with a date. Booleans compare as
                            // 0 and -1, so TRUE < FALSE is true.
                            switch (left.OperandType)
                            {
                                case Enumerations.DataTypeSimple.Boolean:
                                    operands.Push(new Operand(left.OperandInteger < right.OperandInteger, Enumerations.DataTypeSimple.Boolean, currentPosition));
                                    break;

                                case Enumerations.DataTypeSimple.Integer:
                                case Enumerations.DataTypeSimple.Decimal:
                                    operands.Push(new Operand(left.OperandDecimal < right.OperandDecimal, Enumerations.DataTypeSimple.Boolean, currentPosition));
                                    break;

                                case Enumerations.DataTypeSimple.Date:
                                case Enumerations.DataTypeSimple.DateTime:
                                    operands.Push(new Operand(left.OperandDateTime < right.OperandDateTime, Enumerations.DataTypeSimple.Boolean, currentPosition));
                                    break;

                                case Enumerations.DataTypeSimple.Time:
                                    // Times are compared as their "HH:mm:ss" text, which orders
                                    // correctly because the text has a fixed width.
                                    operands.Push(new Operand(string.Compare(left.OperandTime, right.OperandTime, false, CultureInfo.InvariantCulture) < 0, Enumerations.DataTypeSimple.Boolean, currentPosition));
                                    break;

                                case Enumerations.DataTypeSimple.String:
                                    // Strings compare case-sensitively with invariant-culture
                                    // rules, not ordinally.
                                    operands.Push(new Operand(string.Compare(left.OperandString, right.OperandString, false, CultureInfo.InvariantCulture) < 0, Enumerations.DataTypeSimple.Boolean, currentPosition));
                                    break;
                            }
                            break;

                        case ">":
                            switch (left.OperandType)
                            {
                                case Enumerations.DataTypeSimple.Boolean:
                                    operands.Push(new Operand(left.OperandInteger > right.OperandInteger, Enumerations.DataTypeSimple.Boolean, currentPosition));
                                    break;

                                case Enumerations.DataTypeSimple.Integer:
                                case Enumerations.DataTypeSimple.Decimal:
                                    operands.Push(new Operand(left.OperandDecimal > right.OperandDecimal, Enumerations.DataTypeSimple.Boolean, currentPosition));
                                    break;

                                case Enumerations.DataTypeSimple.Date:
                                case Enumerations.DataTypeSimple.DateTime:
                                    operands.Push(new Operand(left.OperandDateTime > right.OperandDateTime, Enumerations.DataTypeSimple.Boolean, currentPosition));
                                    break;

                                case Enumerations.DataTypeSimple.Time:
                                    operands.Push(new Operand(string.Compare(left.OperandTime, right.OperandTime, false, CultureInfo.InvariantCulture) > 0, Enumerations.DataTypeSimple.Boolean, currentPosition));
                                    break;

                                case Enumerations.DataTypeSimple.String:
                                    operands.Push(new Operand(string.Compare(left.OperandString, right.OperandString, false, CultureInfo.InvariantCulture) > 0, Enumerations.DataTypeSimple.Boolean, currentPosition));
                                    break;
                            }
                            break;

                        case "=":
                            // Numbers compare by value through their decimal view, so Integer 1
                            // equals Decimal 1.0 and TRUE equals -1.
                            switch (left.OperandType)
                            {
                                case Enumerations.DataTypeSimple.Boolean:
                                    operands.Push(new Operand(left.OperandInteger == right.OperandInteger, Enumerations.DataTypeSimple.Boolean, currentPosition));
                                    break;

                                case Enumerations.DataTypeSimple.Integer:
                                case Enumerations.DataTypeSimple.Decimal:
                                    operands.Push(new Operand(left.OperandDecimal == right.OperandDecimal, Enumerations.DataTypeSimple.Boolean, currentPosition));
                                    break;

                                case Enumerations.DataTypeSimple.Date:
                                case Enumerations.DataTypeSimple.DateTime:
                                    operands.Push(new Operand(left.OperandDateTime == right.OperandDateTime, Enumerations.DataTypeSimple.Boolean, currentPosition));
                                    break;

                                case Enumerations.DataTypeSimple.Time:
                                    operands.Push(new Operand(string.Compare(left.OperandTime, right.OperandTime, false, CultureInfo.InvariantCulture) == 0, Enumerations.DataTypeSimple.Boolean, currentPosition));
                                    break;

                                case Enumerations.DataTypeSimple.String:
                                    operands.Push(new Operand(string.Compare(left.OperandString, right.OperandString, false, CultureInfo.InvariantCulture) == 0, Enumerations.DataTypeSimple.Boolean, currentPosition));
                                    break;
                            }
                            break;

                        case "K":
                            // K is the scanner's code for <=; the same type dispatch as for <
                            // applies.
                            switch (left.OperandType)
                            {
                                case Enumerations.DataTypeSimple.Boolean:
                                    operands.Push(new Operand(left.OperandInteger <= right.OperandInteger, Enumerations.DataTypeSimple.Boolean, currentPosition));
                                    break;

                                case Enumerations.DataTypeSimple.Integer:
                                case Enumerations.DataTypeSimple.Decimal:
                                    operands.Push(new Operand(left.OperandDecimal <= right.OperandDecimal, Enumerations.DataTypeSimple.Boolean, currentPosition));
                                    break;

                                case Enumerations.DataTypeSimple.Date:
                                case Enumerations.DataTypeSimple.DateTime:
                                    operands.Push(new Operand(left.OperandDateTime <= right.OperandDateTime, Enumerations.DataTypeSimple.Boolean, currentPosition));
                                    break;

                                case Enumerations.DataTypeSimple.Time:
                                    operands.Push(new Operand(string.Compare(left.OperandTime, right.OperandTime, false, CultureInfo.InvariantCulture) <= 0, Enumerations.DataTypeSimple.Boolean, currentPosition));
                                    break;

                                case Enumerations.DataTypeSimple.String:
                                    operands.Push(new Operand(string.Compare(left.OperandString, right.OperandString, false, CultureInfo.InvariantCulture) <= 0, Enumerations.DataTypeSimple.Boolean, currentPosition));
                                    break;
                            }
                            break;

                        case "G":
                            // G is the scanner's code for >=.
                            switch (left.OperandType)
                            {
                                case Enumerations.DataTypeSimple.Boolean:
                                    operands.Push(new Operand(left.OperandInteger >= right.OperandInteger, Enumerations.DataTypeSimple.Boolean, currentPosition));
                                    break;

                                case Enumerations.DataTypeSimple.Integer:
                                case Enumerations.DataTypeSimple.Decimal:
                                    operands.Push(new Operand(left.OperandDecimal >= right.OperandDecimal, Enumerations.DataTypeSimple.Boolean, currentPosition));
                                    break;

                                case Enumerations.DataTypeSimple.Date:
                                case Enumerations.DataTypeSimple.DateTime:
                                    operands.Push(new Operand(left.OperandDateTime >= right.OperandDateTime, Enumerations.DataTypeSimple.Boolean, currentPosition));
                                    break;

                                case Enumerations.DataTypeSimple.Time:
                                    operands.Push(new Operand(string.Compare(left.OperandTime, right.OperandTime, false, CultureInfo.InvariantCulture) >= 0, Enumerations.DataTypeSimple.Boolean, currentPosition));
                                    break;

                                case Enumerations.DataTypeSimple.String:
                                    operands.Push(new Operand(string.Compare(left.OperandString, right.OperandString, false, CultureInfo.InvariantCulture) >= 0, Enumerations.DataTypeSimple.Boolean, currentPosition));
                                    break;
                            }
                            break;

                        case "U":
                            // U is the scanner's code for <>. For Booleans it compares -1 and 0.
                            switch (left.OperandType)
                            {
                                case Enumerations.DataTypeSimple.Boolean:
                                    operands.Push(new Operand(left.OperandInteger != right.OperandInteger, Enumerations.DataTypeSimple.Boolean, currentPosition));
                                    break;

                                case Enumerations.DataTypeSimple.Integer:
                                case Enumerations.DataTypeSimple.Decimal:
                                    operands.Push(new Operand(left.OperandDecimal != right.OperandDecimal, Enumerations.DataTypeSimple.Boolean, currentPosition));
                                    break;

                                case Enumerations.DataTypeSimple.Date:
                                case Enumerations.DataTypeSimple.DateTime:
                                    operands.Push(new Operand(left.OperandDateTime != right.OperandDateTime, Enumerations.DataTypeSimple.Boolean, currentPosition));
                                    break;

                                case Enumerations.DataTypeSimple.Time:
                                    operands.Push(new Operand(string.Compare(left.OperandTime, right.OperandTime, false, CultureInfo.InvariantCulture) != 0, Enumerations.DataTypeSimple.Boolean, currentPosition));
                                    break;

                                case Enumerations.DataTypeSimple.String:
                                    operands.Push(new Operand(string.Compare(left.OperandString, right.OperandString, false, CultureInfo.InvariantCulture) != 0, Enumerations.DataTypeSimple.Boolean, currentPosition));
                                    break;
                            }
                            break;

                        case "N":
                            // NOT on a Boolean negates it. On a number it complements the bits of
                            // its integer view, so NOT 5 is -6 and NOT 0 is -1, which matches the
                            // -1 used for TRUE.
                            if (right.OperandType == Enumerations.DataTypeSimple.Boolean)
                            {
                                // Negation eines Boolean
                                operands.Push(new Operand(!right.OperandBoolean, Enumerations.DataTypeSimple.Boolean, currentPosition));
                            }
                            else
                            {
                                // Bitweises NOT
                                operands.Push(new Operand(~right.OperandInteger, Enumerations.DataTypeSimple.Integer, currentPosition));
                            }
                            break;

                        case "A":
                            // The logical form is used only when both sides are Boolean. Otherwise
                            // both are read as integers and combined bitwise: 6 AND 3 is 2, and
                            // TRUE AND 3 is -1 & 3 = 3, typed Integer.
                            if ((left.OperandType == Enumerations.DataTypeSimple.Boolean) && (right.OperandType == Enumerations.DataTypeSimple.Boolean))
                            {
                                operands.Push(new Operand(left.OperandBoolean & right.OperandBoolean, Enumerations.DataTypeSimple.Boolean, currentPosition));
                            }
                            else
                            {
                                operands.Push(new Operand(left.OperandInteger & right.OperandInteger, Enumerations.DataTypeSimple.Integer, currentPosition));
                            }
                            break;

                        case "O":
                            // 6 OR 3 is 7; TRUE OR 0 gives Integer -1, not Boolean.
                            if ((left.OperandType == Enumerations.DataTypeSimple.Boolean) && (right.OperandType == Enumerations.DataTypeSimple.Boolean))
                            {
                                operands.Push(new Operand(left.OperandBoolean | right.OperandBoolean, Enumerations.DataTypeSimple.Boolean, currentPosition));
                            }
                            else
                            {
                                operands.Push(new Operand(left.OperandInteger | right.OperandInteger, Enumerations.DataTypeSimple.Integer, currentPosition));
                            }
                            break;

                        case "X":
                            // 6 XOR 3 is 5. Mixing a Boolean with a number also falls back to the
                            // integer form.
                            if ((left.OperandType == Enumerations.DataTypeSimple.Boolean) && (right.OperandType == Enumerations.DataTypeSimple.Boolean))
                            {
                                operands.Push(new Operand(left.OperandBoolean ^ right.OperandBoolean, Enumerations.DataTypeSimple.Boolean, currentPosition));
                            }
                            else
                            {
                                operands.Push(new Operand(left.OperandInteger ^ right.OperandInteger, Enumerations.DataTypeSimple.Integer, currentPosition));
                            }
                            break;

                            #endregion
                    }
                }
            }
        }

        // Funktion auswerten
        private static void ComputeFunction(MacroHandler handler, Operator functionOperator, Stack<Operand> operands, bool suppressCalculationErrors, int currentPosition, string expression)
        {
            // result and resultType live outside the try so the catch can replace them. resultType
            // starts as the table type of the function, and only IIF and GETDATAREFVALUE change
            // it.
            object result = null;
            var resultType = Enumerations.DataTypeSimple.Undefined;
            // falseOperand is kept outside the try for IIF. If reading the condition fails, the
            // catch can still return the false branch when errors are suppressed.
            Operand falseOperand = null;

            // ROUND mit 2 Parametern: dritten Parameter mit 0 ergänzen
            if (functionOperator.OperatorString == "ROUND(")
            {
                // The operands above the count recorded when the function opened are its
                // arguments. In "1+ROUND(2.5,0)" the recorded count is 1 and the stack holds 3, so
                // two arguments are found and the extra 0 is pushed.
                if (operands.Count - functionOperator.OperandsCount == 2)
                {
                    operands.Push(new Operand(0, currentPosition));
                }
            }
            if (functionOperator.OperatorString == "ISEMPTY(")
            {
                // ISEMPTY() with no argument gets a null string, which counts as empty, so
                // ISEMPTY() evaluates to true.
                if (operands.Count - functionOperator.OperandsCount == 0)
                {
                    operands.Push(new Operand((string) null, currentPosition));
                }
            }
            // After padding, the argument count must equal the table's parameter count, so
            // "ABS(1,2)" fails here. This check sits outside the try, so suppression never turns
            // it into a fallback value.
            if (FunctionList[functionOperator.OperatorString].ParameterCount != operands.Count - functionOperator.OperandsCount)
            {
                throw new EvaluatorParseException(expression, currentPosition);
            }

            try
            {
                // The table type decides how the result is typed and which fallback value the
                // catch picks.
                resultType = FunctionList[functionOperator.OperatorString].DataType;

                // Arguments are popped from the last one to the first, so each case reads its
                // parameters in reverse order of writing.
                switch (functionOperator.OperatorString)
                {
                    case "ABS(":
                        // Numeric functions go through double and back to decimal. Results that
                        // are NaN or beyond decimal range, such as ACOS(2), LOG(0) or SQRT(-1),
                        // make Convert.ToDecimal throw, and the catch below handles that.
                        result = Convert.ToDecimal(Math.Abs(Convert.ToDouble(operands.Pop().OperandDecimal)));
                        break;

                    case "ACOS(":
                        result = Convert.ToDecimal(Math.Acos(Convert.ToDouble(operands.Pop().OperandDecimal)));
                        break;

                    case "ASIN(":
                        result = Convert.ToDecimal(Math.Asin(Convert.ToDouble(operands.Pop().OperandDecimal)));
                        break;

                    case "ATAN(":
                    case "ATN(":
                        result = Convert.ToDecimal(Math.Atan(Convert.ToDouble(operands.Pop().OperandDecimal)));
                        break;

                    case "ATN2(":
                        // The second argument is popped first, so ATN2(a, b) is Math.Atan2(a, b),
                        // the angle of the point (b, a).
                        var right = Convert.ToDouble(operands.Pop().OperandDecimal);
                        var left = Convert.ToDouble(operands.Pop().OperandDecimal);
                        result = Convert.ToDecimal(Math.Atan2(left, right));
                        break;

                    case "CEILING(":
                        // CEILING, FIX, FLOOR and INT return int. Convert.ToInt32 throws
                        // OverflowException for values outside the int range, and the catch
                        // handles it.
                        result = Convert.ToInt32(Math.Ceiling(Convert.ToDouble(operands.Pop().OperandDecimal)));
                        break;

                    case "COS(":
                        result = Convert.ToDecimal(Math.Cos(Convert.ToDouble(operands.Pop().OperandDecimal)));
                        break;

                    case "COT(":
                        // COT is 1/tan in double. At 0 the tangent is 0, the division gives
                        // infinity, and Convert.ToDecimal rejects it.
                        result = Convert.ToDecimal(1 / Math.Tan(Convert.ToDouble(operands.Pop().OperandDecimal)));
                        break;

                    case "DEGREES(":
                        // DEGREES and RADIANS convert with the factor 180/π, computed in double.
                        result = Convert.ToDecimal(180 * Convert.ToDouble(operands.Pop().OperandDecimal) / Math.PI);
                        break;

                    case "EXP(":
                        result = Convert.ToDecimal(Math.Exp(Convert.ToDouble(operands.Pop().OperandDecimal)));
                        break;

                    case "FIX(":
                        // FIX truncates toward zero, while FLOOR and INT round down: for -2.5, FIX
                        // gives -2 and FLOOR gives -3.
                        result = Convert.ToInt32(Math.Truncate(operands.Pop().OperandDecimal));
                        break;

                    case "FLOOR(":
                    case "INT(":
                        result = Convert.ToInt32(Math.Floor(operands.Pop().OperandDecimal));
                        break;

                    case "IIF(":
                        // IIF(cond, a, b) pops b, then a, then the condition. A nonzero decimal
                        // view, including TRUE read as -1, selects a, and the result keeps the
                        // chosen operand's own type. A string condition throws in OperandDecimal;
                        // with suppression, the catch then returns b.
                        falseOperand = operands.Pop();
                        var trueOperand = operands.Pop();
                        if (operands.Pop().OperandDecimal != 0)
                        {
                            resultType = trueOperand.OperandType;
                            result = trueOperand.OperandObject;
                        }
                        else
                        {
                            resultType = falseOperand.OperandType;
                            result = falseOperand.OperandObject;
                        }
                        break;

                    case "LOG(":
                        // LOG is the natural logarithm; LOG10 below uses base 10.
                        result = Convert.ToDecimal(Math.Log(Convert.ToDouble(operands.Pop().OperandDecimal)));
                        break;

                    case "LOG10(":
                        result = Convert.ToDecimal(Math.Log10(Convert.ToDouble(operands.Pop().OperandDecimal)));
                        break;

                    case "PI(":
                        result = Convert.ToDecimal(Math.PI);
                        break;

                    case "POWER(":
                        // The second argument is popped first into x, so POWER(2, 3) computes
                        // Math.Pow(2, 3) = 8.
                        var x = Convert.ToDouble(operands.Pop().OperandDecimal);
                        var y = Convert.ToDouble(operands.Pop().OperandDecimal);
                        result = Convert.ToDecimal(Math.Pow(y, x));
                        break;

                    case "RADIANS(":
                        result = Convert.ToDecimal(Math.PI * Convert.ToDouble(operands.Pop().OperandDecimal) / 180.0);
                        break;

                    case "ROUND(":
                        // ROUND(value, digits, mode) pops mode, digits and value. Mode 0 rounds,
                        // and negative digits round to tens, hundreds and so on: ROUND(1234.5, -2,
                        // 0) is Round(12.345) * 100 = 1200. Any other mode truncates at the digit:
                        // ROUND(1.239, 2, 1) is Truncate(123.9) * 0.01 = 1.23, within double
                        // precision.
                        var roundMode = operands.Pop().OperandInteger;
                        var digits = Convert.ToInt32(operands.Pop().OperandDecimal);
                        var dValue = Convert.ToDouble(operands.Pop().OperandDecimal);
                        if (roundMode == 0)
                        {
                            if (digits < 0)
                            {
                                result = Convert.ToDecimal(Math.Round(dValue / Math.Pow(10, -digits), 0) * Math.Pow(10, Math.Abs(digits)));
                            }
                            else
                            {
                                // Math.Round on a double rounds ties to even and throws
                                // ArgumentOutOfRangeException for more than 15 digits; the catch
                                // handles that.
                                result = Convert.ToDecimal(Math.Round(dValue, digits));
                            }
                        }
                        else
                        {
                            result = Convert.ToDecimal(Math.Truncate(dValue / Math.Pow(10, -digits)) * Math.Pow(10, -digits));
                        }
                        break;

                    case "SIGN(":
                    case "SGN(":
                        // SIGN and SGN return -1, 0 or 1 as int.
                        result = Convert.ToInt32(Math.Sign(Convert.ToDouble(operands.Pop().OperandDecimal)));
                        break;

                    case "SIN(":
                        result = Convert.ToDecimal(Math.Sin(Convert.ToDouble(operands.Pop().OperandDecimal)));
                        break;

                    case "SQR(":
                    case "SQRT(":
                        result = Convert.ToDecimal(Math.Sqrt(Convert.ToDouble(operands.Pop().OperandDecimal)));
                        break;

                    case "SQUARE(":
                        result = Convert.ToDecimal(Math.Pow(Convert.ToDouble(operands.Pop().OperandDecimal), 2));
                        break;

                    case "TAN(":
                        result = Convert.ToDecimal(Math.Tan(Convert.ToDouble(operands.Pop().OperandDecimal)));
                        break;

                    case "TODECIMAL(":
                        // TODECIMAL passes the raw argument value to Conversion.Convert. If that
                        // throws, a warning with the exception message is logged and the result is
                        // the conversion of "0", so the failure does not reach the outer catch.
                        var strZahlfeld = operands.Pop().OperandObject;
                        try
                        {
                            result = Utilities.Conversion.Convert(strZahlfeld, Enumerations.DataTypeSimple.Decimal, false);
                        }
                        catch (Exception ex)
                        {
                            TraceLog.Logger.LogWarning("Funktion TODECIMAL: Kein gültiger Inhalt. " + Environment.NewLine + ex.Message);
                            result = Utilities.Conversion.Convert("0", Enumerations.DataTypeSimple.Decimal, false);
                        }
                        break;

                    case "ISREGEXMATCH(":
                        // ISREGEXMATCH(text, pattern) pops the pattern first. Regex.IsMatch finds
                        // the pattern anywhere in the text unless it is anchored, and an invalid
                        // pattern throws into the catch.
                        var regEx = operands.Pop().OperandString;
                        var strArg1 = operands.Pop().OperandString;
                        result = System.Text.RegularExpressions.Regex.IsMatch(strArg1, regEx);
                        break;

                    case "LEFT(":
                        // LEFT(text, n) takes at most n characters, so LEFT("abc", 5) is "abc". A
                        // non-string first argument is read through its text form.
                        var length = operands.Pop().OperandInteger;
                        var input = operands.Pop().OperandString;
                        result = input.Substring(0, Math.Min(length, input.Length));
                        break;

                    case "LEN(":
                        result = operands.Pop().OperandString.Length;
                        break;

                    case "LOWER(":
                        // LOWER and UPPER use the current culture's casing rules, unlike the
                        // invariant culture used while parsing.
                        result = operands.Pop().OperandString.ToLower();
                        break;

                    case "LTRIM(":
                        result = operands.Pop().OperandString.TrimStart();
                        break;

                    case "REPLACE(":
                        // REPLACE(text, find, replacement) replaces every occurrence,
                        // case-sensitively. An empty find string makes String.Replace throw into
                        // the catch.
                        var replacement = operands.Pop().OperandString;
                        var find = operands.Pop().OperandString;
                        result = operands.Pop().OperandString.Replace(find, replacement);
                        break;

                    case "RIGHT(":
                        length = operands.Pop().OperandInteger;
                        input = operands.Pop().OperandString;
                        // RIGHT(text, n) starts at length minus n, floored at 0, so RIGHT("abc",
                        // 5) is "abc" and RIGHT("abcdef", 2) is "ef".
                        result = input.Substring(Math.Max(input.Length - length, 0));
                        break;

                    case "RTRIM(":
                        result = operands.Pop().OperandString.TrimEnd();
                        break;

                    case "SUBSTRING(":
                        // SUBSTRING(text, start, length) counts from 1. A start outside 1 through
                        // the text length gives an empty string, and the length is cut to what
                        // remains: SUBSTRING("abcdef", 3, 10) takes min(10, 4) = 4 characters,
                        // "cdef".
                        var iLen = operands.Pop().OperandInteger;
                        var iPos = operands.Pop().OperandInteger;
                        input = operands.Pop().OperandString;
                        if (iPos < 1 || iPos > input.Length)
                        {
                            result = "";
                        }
                        else
                        {
                            iLen = Math.Min(iLen, input.Length - iPos + 1);
                            result = input.Substring(iPos - 1, iLen);
                        }
                        break;

                    case "TRIM(":
                        result = operands.Pop().OperandString.Trim();
                        break;

                    case "UPPER(":
                        result = operands.Pop().OperandString.ToUpper();
                        break;

                    case "DATEADD(":
                        // DATEADD(part, n, date) pops the date first. n is read as an integer, so
                        // 2.5 rounds to 2. The part name is matched in lower case, so "YYYY" and
                        // "yyyy" both add years. An unknown part throws inside the try, so the
                        // catch decides between the fallback and a new exception.
                        var dateTime = operands.Pop().OperandDateTime;
                        var number = operands.Pop().OperandInteger;
                        var datepart = operands.Pop().OperandString.ToLower();

                        switch (datepart)
                        {
                            case "year":
                            case "yyyy":
                            case "yy":
                                result = dateTime.AddYears(number);
                                break;

                            case "quarter":
                            case "qq":
                            case "q":
                                // A quarter adds three months and a week adds seven days;
                                // AddMonths keeps the day number where the target month allows it.
                                result = dateTime.AddMonths(number * 3);
                                break;

                            case "month":
                            case "mm":
                            case "m":
                                result = dateTime.AddMonths(number);
                                break;

                            case "day":
                            case "dd":
                            case "d":
                                result = dateTime.AddDays(number);
                                break;

                            case "week":
                            case "wk":
                            case "ww":
                                result = dateTime.AddDays(number * 7);
                                break;

                            case "hour":
                            case "hh":
                                result = dateTime.AddHours(number);
                                break;

                            case "minute":
                            case "mi":
                            case "n":
                                result = dateTime.AddMinutes(number);
                                break;

                            case "second":
                            case "ss":
                            case "s":
                                result = dateTime.AddSeconds(number);
                                break;

                            default:
                                throw new EvaluatorFunctionCalculationException(expression, currentPosition);
                        }
                        break;

                    case "DATEDIFF(":
                        // DATEDIFF(part, start, end) pops end first into dateTime1, so the result
                        // is end minus start and is negative when end is earlier.
                        var dateTime1 = operands.Pop().OperandDateTime;
                        var dateTime2 = operands.Pop().OperandDateTime;
                        datepart = operands.Pop().OperandString.ToLower();

                        switch (datepart)
                        {
                            case "year":
                            case "yyyy":
                            case "yy":
                                // Whole years: the raw year difference loses one when end's day of
                                // the year has not yet reached start's, so day 200 of one year to
                                // day 199 of the next gives 0. DayOfYear counts one more after
                                // February in leap years.
                                number = dateTime1.Year - dateTime2.Year;
                                if (number > 0)
                                {
                                    if (dateTime1.DayOfYear < dateTime2.DayOfYear)
                                    {
                                        number--;
                                    }
                                }
                                else if (number < 0)
                                {
                                    if (dateTime1.DayOfYear > dateTime2.DayOfYear)
                                    {
                                        number++;
                                    }
                                }
                                result = number;
                                break;

                            case "quarter":
                            case "qq":
                            case "q":
                                // Quarters count whole months as in the month case and then divide
                                // by 3 with integer division toward zero: 7 months give 2
                                // quarters, and -7 give -2.
                                number = (dateTime1.Year - dateTime2.Year) * 12 + dateTime1.Month - dateTime2.Month;
                                if (number > 0)
                                {
                                    if (dateTime1.Day < dateTime2.Day)
                                    {
                                        number--;
                                    }
                                }
                                else if (number < 0)
                                {
                                    if (dateTime1.Day > dateTime2.Day)
                                    {
                                        number++;
                                    }
                                }
                                result = number / 3;
                                break;

                            case "month":
                            case "mm":
                            case "m":
                                // Months: the raw month difference loses one when end's day number
                                // is below start's, so the 15th of one month to the 14th of the
                                // next is 0 months.
                                number = (dateTime1.Year - dateTime2.Year) * 12 + dateTime1.Month - dateTime2.Month;
                                if (number > 0)
                                {
                                    if (dateTime1.Day < dateTime2.Day)
                                    {
                                        number--;
                                    }
                                }
                                else if (number < 0)
                                {
                                    if (dateTime1.Day > dateTime2.Day)
                                    {
                                        number++;
                                    }
                                }
                                result = number;
                                break;

                            case "day":
                            case "dd":
                            case "d":
                                var ts = dateTime1.Subtract(dateTime2);
                                // Days and smaller units truncate the elapsed TimeSpan toward
                                // zero, so 36 hours is 1 day. Convert.ToInt32 throws
                                // OverflowException for spans too long to fit, such as many
                                // decades counted in seconds.
                                result = Convert.ToInt32(Math.Truncate(ts.TotalDays));
                                break;

                            case "week":
                            case "wk":
                            case "ww":
                                ts = dateTime1.Subtract(dateTime2);
                                // Weeks are whole days divided by 7 and truncated: 13 days give 1
                                // week.
                                result = Convert.ToInt32(Math.Truncate(Math.Truncate(ts.TotalDays) / 7));
                                break;

                            case "hour":
                            case "hh":
                                ts = dateTime1.Subtract(dateTime2);
                                result = Convert.ToInt32(Math.Truncate(ts.TotalHours));
                                break;

                            case "minute":
                            case "mi":
                            case "n":
                                ts = dateTime1.Subtract(dateTime2);
                                result = Convert.ToInt32(Math.Truncate(ts.TotalMinutes));
                                break;

                            case "second":
                            case "ss":
                            case "s":
                                ts = dateTime1.Subtract(dateTime2);
                                result = Convert.ToInt32(Math.Truncate(ts.TotalSeconds));
                                break;

                            default:
                                throw new EvaluatorFunctionCalculationException(expression, currentPosition);
                        }
                        break;

                    case "DATESERIAL(":
                        var nDay = operands.Pop().OperandInteger;
                        var nMonth = operands.Pop().OperandInteger;
                        var nYear = operands.Pop().OperandInteger;
                        // DATESERIAL(year, month, day) pops the day first. An impossible date,
                        // such as month 13 or day 31 in a 30-day month, makes the DateTime
                        // constructor throw into the catch.
                        result = new DateTime(nYear, nMonth, nDay);
                        break;

                    case "DAY(":
                        var dateTimeDay = operands.Pop().OperandDateTime;
                        result = dateTimeDay.Day;
                        break;

                    case "GETDATE(":
                        var dateTimeNow = DateTime.Now;
                        // GETDATE is today at midnight in local time, typed Date. GETDATETIME
                        // keeps the current time of day.
                        result = dateTimeNow.Date;
                        break;

                    case "GETDATETIME(":
                        // The Operand constructor still types this value as Date if the hour,
                        // minute and second are all zero.
                        result = DateTime.Now;
                        break;

                    case "MONTH(":
                        var dateTimeMonth = operands.Pop().OperandDateTime;
                        result = dateTimeMonth.Month;
                        break;

                    case "TIMESERIAL(":
                        var nSecond = operands.Pop().OperandInteger;
                        var nMinute = operands.Pop().OperandInteger;
                        // TIMESERIAL(h, m, s) only pads each part to two digits and checks no
                        // range: TIMESERIAL(7, 5, 0) is "07:05:00", and an hour of 25 stays "25".
                        result = string.Format("{0:00}:{1:00}:{2:00}", operands.Pop().OperandInteger, nMinute, nSecond);
                        break;

                    case "YEAR(":
                        result = operands.Pop().OperandDateTime.Year;
                        break;

                    #region Macro

                    case "ISREADONLY(":
                    case "ISVISIBLE(":
                    case "ISENABLED(":
                        // The result is the argument's text parsed as a bool. Text that
                        // bool.TryParse rejects leaves false.
                        var macroNameBool = operands.Pop(); // macro name
                        var bResult = false;
                        bool.TryParse(macroNameBool.OperandString, out bResult);
                        result = bResult;
                        
                        break;

                    case "ITEMCOUNT(":
                        var macroNameInt = operands.Pop();
                        // The result is the argument's text parsed as an int. Text that does not
                        // parse gives 0.
                        int iResult;
                        int.TryParse(macroNameInt.OperandString, out iResult);
                        result = iResult;
                        break;

                    #endregion

                    #region Macro from Record

                    case "ISRECORDINSERT(":
                        // These four functions read flags from the handler and give false when no
                        // handler is passed.
                        var isRecordInsert = handler == null ? false : handler.IsRecordInsert;
                        result = isRecordInsert;
                        break;

                    case "ISRUNNINGONSERVER(":
                        var isRunningOnServer = handler == null ? false : handler.IsRunningOnServer;
                        result = isRunningOnServer;
                        break;

                    case "ISFROMFIELD(":
                        var isFromField = handler == null ? false : handler.IsFromField;
                        result = isFromField;
                        break;

                    case "ISTOFIELD(":
                        var isToField = handler == null ? false : handler.IsToField;
                        result = isToField;
                        break;

                    #endregion

                    #region Common

                    case "ISEMPTY(":
                        // Emptiness is checked per type. Boolean, Integer, Decimal and Duration
                        // values are judged by their text form, dates by a negated
                        // DateTimeHelper.IsValidDate, and times by IsValidTime, so "99:99:99" is
                        // not empty. Strings are empty when null or "".
                        var dateEmpty = operands.Pop();
                        switch (dateEmpty.OperandType)
                        {
                            case Enumerations.DataTypeSimple.Boolean:
                            case Enumerations.DataTypeSimple.Integer:
                            case Enumerations.DataTypeSimple.Decimal:
                            case Enumerations.DataTypeSimple.Duration:
                                result = string.IsNullOrEmpty(dateEmpty.OperandString);
                                break;

                            case Enumerations.DataTypeSimple.Date:
                                result = !Renlarex.Core.Tools.DateTimeHelper.IsValidDate(dateEmpty.OperandDate);
                                break;

                            case Enumerations.DataTypeSimple.DateTime:
                                result = !Renlarex.Core.Tools.DateTimeHelper.IsValidDate(dateEmpty.OperandDateTime);
                                break;

                            case Enumerations.DataTypeSimple.Time:
                                result = !IsValidTime(dateEmpty.OperandTime);
                                break;

                            case Enumerations.DataTypeSimple.String:
                                result = string.IsNullOrEmpty(dateEmpty.OperandString);
                                break;

                            default:
                                result = string.IsNullOrEmpty(dateEmpty.OperandString);
                                break;
                        }
                        break;

                    case "GETDATAREFVALUE(":
                        // Takes two arguments and pops the second first. The result and its type
                        // come from the first argument, replacing the table's Undefined type.
                        var emptyValue = operands.Pop();
                        var dateRef = operands.Pop();
                        resultType = dateRef.OperandType;
                        switch (dateRef.OperandType)
                        {
                            case Enumerations.DataTypeSimple.Boolean:
                            case Enumerations.DataTypeSimple.Integer:
                            case Enumerations.DataTypeSimple.Decimal:
                            case Enumerations.DataTypeSimple.Duration:
                                result = dateRef.OperandObject;
                                break;

                            case Enumerations.DataTypeSimple.Date:
                                result = dateRef.OperandDate;
                                break;

                            case Enumerations.DataTypeSimple.DateTime:
                                result = dateRef.OperandDateTime;
                                break;

                            case Enumerations.DataTypeSimple.Time:
                                result = dateRef.OperandTime;
                                break;

                            case Enumerations.DataTypeSimple.String:
                                result = dateRef.OperandString;
                                break;

                            default:
                                result = dateRef.OperandString;
                                break;
                        }
                        break;

                        #endregion
                }
            }
            catch
            {
                // Any exception from the cases above ends here. With suppression on, the result
                // becomes a fixed value of the table type: false, 1, 1m, a fixed date, a fixed
                // date with time, "10:00:00" or a fixed text. For IIF, whose type is Undefined,
                // the already popped false branch is used. Without suppression, the exception is
                // replaced by EvaluatorFunctionCalculationException at the current position.
                if (suppressCalculationErrors)
                {
                    switch (resultType)
                    {
                        case Enumerations.DataTypeSimple.Boolean:
                            result = false;
                            break;

                        case Enumerations.DataTypeSimple.Integer:
                            result = 1;
                            break;

                        case Enumerations.DataTypeSimple.Decimal:
                            result = 1m;
                            break;

                        case Enumerations.DataTypeSimple.Date:
                            result = new DateTime(2014, 06, 30);
                            break;

                        case Enumerations.DataTypeSimple.DateTime:
                            result = new DateTime(2014, 06, 30, 10, 00, 00);
                            break;

                        case Enumerations.DataTypeSimple.Time:
                            result = "10:00:00";
                            break;

                        case Enumerations.DataTypeSimple.String:
                            result = "Hallo Welt";
                            break;

                        case Enumerations.DataTypeSimple.Undefined:
                            if (falseOperand != null)
                            {
                                resultType = falseOperand.OperandType;
                                result = falseOperand.OperandObject;
                            }
                            break;
                    }
                }
                else
                {
                    throw new EvaluatorFunctionCalculationException(expression, currentPosition);
                }
            }
            // The typed constructor wraps the result, narrowing whole decimals to Integer and
            // date-times at midnight to Date. A type still Undefined here makes the constructor
            // throw EvaluatorInvalidCastException.
            operands.Push(new Operand(result, resultType, currentPosition));
        }

        /// <summary>
        /// Accepts only the eight-character shape of two digits, colon, two digits, colon, two
        /// digits. Ranges are not checked, so "99:99:99" passes, while "8:05:00" and null fail.
        /// </summary>
        private static bool IsValidTime(string time)
        {
            if (string.IsNullOrEmpty(time))
            {
                return false;
            }
            if (time.Length != 8)
            {
                return false;
            }
            for (var i = 0; i < time.Length; i++)
            {
                var c = time[i];
                switch (i)
                {
                    case 2:
                    case 5:
                        if (c != ':')
                        {
                            return false;
                        }
                        break;

                    default:
                        if (!char.IsDigit(c))
                        {
                            return false;
                        }
                        break;
                }
            }
            return true;
        }

        // Erzeugt die Liste mit allen Funktions- und Parameteranzahl-Formeln
        public static void InitFunctionList()
        {
            // Fills the table only while it is empty, so repeated calls from Evaluate and
            // GetFunctionList do nothing after the first. Each key is the upper-case name followed
            // by "(", as the scanner builds it, paired with the argument count and the result type
            // that ComputeFunction uses for typing and for its fallback.
            if (FunctionList.Count == 0)
            {   //Math
                FunctionList.Add("ABS(", new FunctionDefinition(1, Enumerations.DataTypeSimple.Decimal, FunctionCategory.MathFunction));
                FunctionList.Add("ACOS(", new FunctionDefinition(1, Enumerations.DataTypeSimple.Decimal, FunctionCategory.MathFunction));
                FunctionList.Add("ASIN(", new FunctionDefinition(1, Enumerations.DataTypeSimple.Decimal, FunctionCategory.MathFunction));
                FunctionList.Add("ATAN(", new FunctionDefinition(1, Enumerations.DataTypeSimple.Decimal, FunctionCategory.MathFunction));
                FunctionList.Add("ATN(", new FunctionDefinition(1, Enumerations.DataTypeSimple.Decimal, FunctionCategory.MathFunction));
                FunctionList.Add("ATN2(", new FunctionDefinition(2, Enumerations.DataTypeSimple.Decimal, FunctionCategory.MathFunction));
                FunctionList.Add("CEILING(", new FunctionDefinition(1, Enumerations.DataTypeSimple.Integer, FunctionCategory.MathFunction));
                FunctionList.Add("COS(", new FunctionDefinition(1, Enumerations.DataTypeSimple.Decimal, FunctionCategory.MathFunction));
                FunctionList.Add("COT(", new FunctionDefinition(1, Enumerations.DataTypeSimple.Decimal, FunctionCategory.MathFunction));
                FunctionList.Add("DEGREES(", new FunctionDefinition(1, Enumerations.DataTypeSimple.Decimal, FunctionCategory.MathFunction));
                FunctionList.Add("EXP(", new FunctionDefinition(1, Enumerations.DataTypeSimple.Decimal, FunctionCategory.MathFunction));
                FunctionList.Add("FIX(", new FunctionDefinition(1, Enumerations.DataTypeSimple.Integer, FunctionCategory.MathFunction));
                FunctionList.Add("FLOOR(", new FunctionDefinition(1, Enumerations.DataTypeSimple.Integer, FunctionCategory.MathFunction));
                // IIF is typed Undefined because its result takes the type of the chosen branch.
                FunctionList.Add("IIF(", new FunctionDefinition(3, Enumerations.DataTypeSimple.Undefined, FunctionCategory.MathFunction));
                FunctionList.Add("INT(", new FunctionDefinition(1, Enumerations.DataTypeSimple.Integer, FunctionCategory.MathFunction));
                FunctionList.Add("LOG(", new FunctionDefinition(1, Enumerations.DataTypeSimple.Decimal, FunctionCategory.MathFunction));
                FunctionList.Add("LOG10(", new FunctionDefinition(1, Enumerations.DataTypeSimple.Decimal, FunctionCategory.MathFunction));
                // Zero-parameter entries such as this one are the ones a ")" may close directly
                // after the "(".
                FunctionList.Add("PI(", new FunctionDefinition(0, Enumerations.DataTypeSimple.Decimal, FunctionCategory.MathFunction));
                FunctionList.Add("POWER(", new FunctionDefinition(2, Enumerations.DataTypeSimple.Decimal, FunctionCategory.MathFunction));
                FunctionList.Add("RADIANS(", new FunctionDefinition(1, Enumerations.DataTypeSimple.Decimal, FunctionCategory.MathFunction));
                // ROUND is listed with three parameters; a call with two gets the third added
                // before the count is compared.
                FunctionList.Add("ROUND(", new FunctionDefinition(3, Enumerations.DataTypeSimple.Decimal, FunctionCategory.MathFunction));
                FunctionList.Add("SGN(", new FunctionDefinition(1, Enumerations.DataTypeSimple.Integer, FunctionCategory.MathFunction));
                FunctionList.Add("SIGN(", new FunctionDefinition(1, Enumerations.DataTypeSimple.Integer, FunctionCategory.MathFunction));
                FunctionList.Add("SIN(", new FunctionDefinition(1, Enumerations.DataTypeSimple.Decimal, FunctionCategory.MathFunction));
                FunctionList.Add("SQR(", new FunctionDefinition(1, Enumerations.DataTypeSimple.Decimal, FunctionCategory.MathFunction));
                FunctionList.Add("SQRT(", new FunctionDefinition(1, Enumerations.DataTypeSimple.Decimal, FunctionCategory.MathFunction));
                FunctionList.Add("SQUARE(", new FunctionDefinition(1, Enumerations.DataTypeSimple.Decimal, FunctionCategory.MathFunction));
                FunctionList.Add("TAN(", new FunctionDefinition(1, Enumerations.DataTypeSimple.Decimal, FunctionCategory.MathFunction));
                FunctionList.Add("TODECIMAL(", new FunctionDefinition(1, Enumerations.DataTypeSimple.Decimal, FunctionCategory.MathFunction));

                // String
                FunctionList.Add("LEFT(", new FunctionDefinition(2, Enumerations.DataTypeSimple.String, FunctionCategory.StringFunction));
                FunctionList.Add("LEN(", new FunctionDefinition(1, Enumerations.DataTypeSimple.Integer, FunctionCategory.StringFunction));
                FunctionList.Add("LOWER(", new FunctionDefinition(1, Enumerations.DataTypeSimple.String, FunctionCategory.StringFunction));
                FunctionList.Add("LTRIM(", new FunctionDefinition(1, Enumerations.DataTypeSimple.String, FunctionCategory.StringFunction));
                FunctionList.Add("ISREGEXMATCH(", new FunctionDefinition(2, Enumerations.DataTypeSimple.Boolean, FunctionCategory.StringFunction));
                FunctionList.Add("REPLACE(", new FunctionDefinition(3, Enumerations.DataTypeSimple.String, FunctionCategory.StringFunction));
                FunctionList.Add("RIGHT(", new FunctionDefinition(2, Enumerations.DataTypeSimple.String, FunctionCategory.StringFunction));
                FunctionList.Add("RTRIM(", new FunctionDefinition(1, Enumerations.DataTypeSimple.String, FunctionCategory.StringFunction));
                FunctionList.Add("SUBSTRING(", new FunctionDefinition(3, Enumerations.DataTypeSimple.String, FunctionCategory.StringFunction));
                FunctionList.Add("TRIM(", new FunctionDefinition(1, Enumerations.DataTypeSimple.String, FunctionCategory.StringFunction));
                FunctionList.Add("UPPER(", new FunctionDefinition(1, Enumerations.DataTypeSimple.String, FunctionCategory.StringFunction));

                // DateTime
                FunctionList.Add("DATEADD(", new FunctionDefinition(3, Enumerations.DataTypeSimple.DateTime, FunctionCategory.DateTimeFunction));
                FunctionList.Add("DATEDIFF(", new FunctionDefinition(3, Enumerations.DataTypeSimple.Integer, FunctionCategory.DateTimeFunction));
                FunctionList.Add("DATESERIAL(", new FunctionDefinition(3, Enumerations.DataTypeSimple.Date, FunctionCategory.DateTimeFunction));
                FunctionList.Add("DAY(", new FunctionDefinition(1, Enumerations.DataTypeSimple.Integer, FunctionCategory.DateTimeFunction));
                FunctionList.Add("GETDATE(", new FunctionDefinition(0, Enumerations.DataTypeSimple.Date, FunctionCategory.DateTimeFunction));
                FunctionList.Add("GETDATETIME(", new FunctionDefinition(0, Enumerations.DataTypeSimple.DateTime, FunctionCategory.DateTimeFunction));
                FunctionList.Add("MONTH(", new FunctionDefinition(1, Enumerations.DataTypeSimple.Integer, FunctionCategory.DateTimeFunction));
                FunctionList.Add("TIMESERIAL(", new FunctionDefinition(3, Enumerations.DataTypeSimple.Time, FunctionCategory.DateTimeFunction));
                FunctionList.Add("YEAR(", new FunctionDefinition(1, Enumerations.DataTypeSimple.Integer, FunctionCategory.DateTimeFunction));

                // record
                FunctionList.Add("ISRECORDINSERT(", new FunctionDefinition(0, Enumerations.DataTypeSimple.Boolean));
                FunctionList.Add("ISRUNNINGONSERVER(", new FunctionDefinition(0, Enumerations.DataTypeSimple.Boolean));
                FunctionList.Add("ISFROMFIELD(", new FunctionDefinition(0, Enumerations.DataTypeSimple.Boolean));
                FunctionList.Add("ISTOFIELD(", new FunctionDefinition(0, Enumerations.DataTypeSimple.Boolean));

                // Common
                FunctionList.Add("ISEMPTY(", new FunctionDefinition(1, Enumerations.DataTypeSimple.Boolean));
                FunctionList.Add("ISREADONLY(", new FunctionDefinition(1, Enumerations.DataTypeSimple.Boolean));
                FunctionList.Add("ISVISIBLE(", new FunctionDefinition(1, Enumerations.DataTypeSimple.Boolean));
                FunctionList.Add("ISENABLED(", new FunctionDefinition(1, Enumerations.DataTypeSimple.Boolean));
                FunctionList.Add("ITEMCOUNT(", new FunctionDefinition(1, Enumerations.DataTypeSimple.Integer));
                // Undefined here is replaced at evaluation by the type of the first argument.
                FunctionList.Add("GETDATAREFVALUE(", new FunctionDefinition(2, Enumerations.DataTypeSimple.Undefined));
            }
        }
        #endregion

        #region Nested types

        /// <summary>
        /// Describes one table entry. ParameterCount is compared with the arguments found at ")",
        /// DataType types the result and picks the fallback after a suppressed error, and Category
        /// defaults to CommonFunction; nothing in Evaluator reads Category.
        /// </summary>
        public struct FunctionDefinition
        {
            public readonly FunctionCategory Category;
            public readonly int ParameterCount;
            public readonly Enumerations.DataTypeSimple DataType;

            public FunctionDefinition(int parameterCount, Enumerations.DataTypeSimple dataType, FunctionCategory category = FunctionCategory.CommonFunction)
            {
                ParameterCount = parameterCount;
                DataType = dataType;
                Category = category;
            }
        }

        /// <summary>
        /// Scanner states. Operand means the next token must be a value or a prefix operator,
        /// Operator means a value has just been completed, and OperandOrOperator means digits are
        /// being read, so more digits or an operator may follow.
        /// </summary>
        private enum TokenType
        {
            Operand,
            Operator,
            OperandOrOperator
        }

        /// <summary>
        /// One entry on the operator stack: a one-character operator code, "(", or a function name
        /// ending in "(". Compute and the end checks look only at the last character of that
        /// string.
        /// </summary>
        private class Operator
        {
            private readonly string _operatorString;
            /// <summary>
            /// Set only through the two-argument constructor, which the function branch uses. It
            /// holds the operand stack size when the function was opened and stays 0 for every
            /// other operator.
            /// </summary>
            private readonly int _operandsCount;

            public Operator(string operatorString)
            {
                _operatorString = operatorString;
            }

            public Operator(string operatorString, int operantsCount)
            {
                _operatorString = operatorString;
                _operandsCount = operantsCount;
            }

            public string OperatorString
            {
                get { return _operatorString; }
            }

            public int OperandsCount
            {
                get { return _operandsCount; }
            }
        }

        /// <summary>
        /// A value with its type and its position in the expression. The accessors convert on read
        /// and raise EvaluatorInvalidCastException, carrying that position, when a value cannot be
        /// read as the requested type.
        /// </summary>
        private class Operand
        {
            private readonly object _operand;

            /// <summary>
            /// The character index used in exception reports. For computed values it is the
            /// position of the operator or closing parenthesis that produced them.
            /// </summary>
            private readonly int _position;
            private readonly Enumerations.DataTypeSimple _operandType;

            /// <summary>
            /// Builds an operand from a value and a declared type, and normalises the type: Decimal
            /// may become Integer, and DateTime at midnight becomes Date. Types other than Boolean,
            /// Integer, Decimal, Date, DateTime, String and Time throw
            /// EvaluatorInvalidCastException. Unboxing casts throw InvalidCastException when the
            /// boxed value is of another type.
            /// </summary>
            public Operand(object operand, Enumerations.DataTypeSimple operandType, int position)
            {
                switch (operandType)
                {
                    case Enumerations.DataTypeSimple.Boolean:
                        switch (operandType)
                        {
                            case Enumerations.DataTypeSimple.Boolean:
                                _operand = (bool) operand;
                                break;

                            case Enumerations.DataTypeSimple.Integer:
                            case Enumerations.DataTypeSimple.Decimal:
                                _operand = ((int) operand) != 0;
                                break;

                            default:
                                throw new EvaluatorInvalidCastException(position, Shared.RealTimeData.Common.Properties.Resources.InvalidOperatorTypeFormat(operandType.ToString()));
                        }
                        _operandType = Enumerations.DataTypeSimple.Boolean;
                        break;

                    case Enumerations.DataTypeSimple.Decimal:
                        // Whole decimals within the int range are stored as Integer: 3.0 becomes
                        // Integer 3. Larger whole values stay Decimal.
                        if ((decimal) operand == Math.Floor((decimal) operand) && (decimal) operand >= int.MinValue && (decimal) operand <= int.MaxValue)
                        {
                            _operand = (int) (decimal) operand;
                            _operandType = Enumerations.DataTypeSimple.Integer;
                        }
                        else
                        {
                            _operand = operand;
                            _operandType = Enumerations.DataTypeSimple.Decimal;
                        }
                        break;

                    // A DateTime whose hour, minute and second are zero is typed Date;
                    // milliseconds are not part of the check.
                    case Enumerations.DataTypeSimple.DateTime:
                        _operand = operand;
                        if (((DateTime) operand).Hour == 0 && ((DateTime) operand).Minute == 0 && ((DateTime) operand).Second == 0)
                        {
                            _operandType = Enumerations.DataTypeSimple.Date;
                        }
                        else
                        {
                            _operandType = Enumerations.DataTypeSimple.DateTime;
                        }
                        break;

                    // These types are stored as given, without a check of the value's runtime
                    // type.
                    case Enumerations.DataTypeSimple.Integer:
                    case Enumerations.DataTypeSimple.Date:
                    case Enumerations.DataTypeSimple.String:
                    case Enumerations.DataTypeSimple.Time:
                        _operand = operand;
                        _operandType = operandType;
                        break;

                    default:
                        throw new EvaluatorInvalidCastException(position, Shared.RealTimeData.Common.Properties.Resources.InvalidOperatorTypeFormat(operandType.ToString()));
                }
                _position = position;
            }

            /// <summary>
            /// Integer values are stored directly with no narrowing step.
            /// </summary>
            public Operand(int operandInteger, int position)
            {
                _operand = operandInteger;
                _position = position;
                _operandType = Enumerations.DataTypeSimple.Integer;
            }

            public Operand(decimal operandDecimal, int position)
            {
                // Same narrowing as the typed constructor: whole values within the int range
                // become Integer. For example, 7/2 = 3.5 stays Decimal, while 6/2 = 3 becomes
                // Integer.
                if (operandDecimal == Math.Floor(operandDecimal) && operandDecimal >= int.MinValue && operandDecimal <= int.MaxValue)
                {
                    _operand = (int) operandDecimal;
                    _operandType = Enumerations.DataTypeSimple.Integer;
                }
                else
                {
                    _operand = operandDecimal;
                    _operandType = Enumerations.DataTypeSimple.Decimal;
                }
                _position = position;
            }

            /// <summary>
            /// Applies the same midnight rule as the typed constructor, so a DateTime at 00:00:00
            /// is typed Date.
            /// </summary>
            public Operand(DateTime operandDateTime, int position)
            {
                _operand = operandDateTime;
                _position = position;
                if (operandDateTime.Hour == 0 && operandDateTime.Minute == 0 && operandDateTime.Second == 0)
                {
                    _operandType = Enumerations.DataTypeSimple.Date;
                }
                else
                {
                    _operandType = Enumerations.DataTypeSimple.DateTime;
                }
            }

            /// <summary>
            /// A null string is allowed. OperandString then returns null, and ISEMPTY treats it as
            /// empty.
            /// </summary>
            public Operand(String operandString, int position)
            {
                _operand = operandString;
                _position = position;
                _operandType = Enumerations.DataTypeSimple.String;
            }

            /// <summary>
            /// The stored value without conversion; IIF and GETDATAREFVALUE pass it on unchanged
            /// along with its type.
            /// </summary>
            public object OperandObject
            {
                get
                {
                    return _operand;
                }
            }

            /// <summary>
            /// Numbers read as Boolean are true when nonzero. Dates, times and strings throw.
            /// </summary>
            public bool OperandBoolean
            {
                get
                {
                    switch (_operandType)
                    {
                        case Enumerations.DataTypeSimple.Boolean:
                            return (bool) _operand;

                        case Enumerations.DataTypeSimple.Integer:
                            return ((int) _operand != 0);

                        case Enumerations.DataTypeSimple.Decimal:
                            return (((decimal) _operand) != 0);
                    }
                    throw new EvaluatorInvalidCastException(_position, Shared.RealTimeData.Common.Properties.Resources.InvalidOperatorTypeFormat(_operandType.ToString()));
                }
            }

            public int OperandInteger
            {
                get
                {
                    switch (_operandType)
                    {
                        case Enumerations.DataTypeSimple.Boolean:
                            // TRUE reads as -1 and FALSE as 0, so bitwise operators and
                            // comparisons on Booleans agree with NOT on integers.
                            return (((bool) _operand) == false ? 0 : -1);

                        case Enumerations.DataTypeSimple.Integer:
                            return (int) _operand;

                        case Enumerations.DataTypeSimple.Decimal:
                            // Decimals round to the nearest integer with ties to even, so 2.5
                            // gives 2 and 3.5 gives 4. Floor has no effect on the already whole
                            // value. A value beyond the int range makes the cast throw
                            // OverflowException.
                            return (int) Math.Floor(Math.Round((decimal) _operand));
                    }
                    throw new EvaluatorInvalidCastException(_position, Shared.RealTimeData.Common.Properties.Resources.InvalidOperatorTypeFormat(_operandType.ToString()));
                }
            }

            public decimal OperandDecimal
            {
                get
                {
                    switch (_operandType)
                    {
                        case Enumerations.DataTypeSimple.Boolean:
                            // TRUE reads as -1 here too, so TRUE + 1 is 0.
                            return (((bool) _operand) == false ? 0 : -1);

                        case Enumerations.DataTypeSimple.Integer:
                            return (int) _operand;

                        case Enumerations.DataTypeSimple.Decimal:
                            return (decimal) _operand;
                    }
                    throw new EvaluatorInvalidCastException(_position, Shared.RealTimeData.Common.Properties.Resources.InvalidOperatorTypeFormat(_operandType.ToString()));
                }
            }

            public DateTime OperandDate
            {
                get
                {
                    // OperandDate accepts only Date, while OperandDateTime below accepts both Date
                    // and DateTime. That is why DAY, MONTH, YEAR, DATEADD and date comparisons
                    // take either type.
                    if (_operandType != Enumerations.DataTypeSimple.Date)
                    {
                        throw new EvaluatorInvalidCastException(_position, Shared.RealTimeData.Common.Properties.Resources.InvalidOperatorTypeFormat(Shared.RealTimeData.Common.Properties.Resources.OnlyDateOperatorAllowed));
                    }
                    return (DateTime) _operand;
                }
            }

            public DateTime OperandDateTime
            {
                get
                {
                    if (_operandType != Enumerations.DataTypeSimple.Date && _operandType != Enumerations.DataTypeSimple.DateTime)
                    {
                        throw new EvaluatorInvalidCastException(_position, Shared.RealTimeData.Common.Properties.Resources.InvalidOperatorTypeFormat(Shared.RealTimeData.Common.Properties.Resources.OnlyDate_DateTimeOperatorAllowed));
                    }
                    return (DateTime) _operand;
                }
            }

            public string OperandTime
            {
                get
                {
                    // Times exist only as "HH:mm:ss" text, so this accessor returns a string and
                    // accepts nothing but the Time type.
                    if (_operandType != Enumerations.DataTypeSimple.Time)
                    {
                        throw new EvaluatorInvalidCastException(_position, Shared.RealTimeData.Common.Properties.Resources.InvalidOperatorTypeFormat(Shared.RealTimeData.Common.Properties.Resources.OnlyTimeOperatorAllowed));
                    }
                    return (string) _operand;
                }
            }

            public string OperandString
            {
                get
                {
                    // Strings are returned directly, and a null value gives null. Other types go
                    // through Conversion.ToString, and any failure there is reported as
                    // EvaluatorInvalidCastException with the value and type in the message.
                    if (_operandType == Enumerations.DataTypeSimple.String)
                    {
                        return (string) _operand;
                    }
                    if (_operand == null)
                    {
                        return (string) _operand;
                    }
                    try
                    {
                        return Shared.RealTimeData.Common.Utilities.Conversion.ToString(_operand, true, _operandType);
                    }
                    catch
                    {
                        throw new EvaluatorInvalidCastException(_position, Shared.RealTimeData.Common.Properties.Resources.InvalidOperatorTypeFormat(string.Concat(_operand, "|", _operandType)));
                    }
                }
            }

            public Enumerations.DataTypeSimple OperandType
            {
                get { return _operandType; }
            }

            public int Position
            {
                get { return _position; }
            }
        }

        #endregion

        /// <summary>
        /// Groups the table's functions by kind; entries added without a category use
        /// CommonFunction.
        /// </summary>
        public enum FunctionCategory
        {
            CommonFunction,
            StringFunction,
            MathFunction,
            DateTimeFunction
        }
    }
}
