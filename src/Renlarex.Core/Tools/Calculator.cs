/*
 * Evaluates an infix expression string to a decimal using one operator stack and one operand
 * stack. Calculate reads the text one character at a time. It collects digit runs into a pending
 * number and turns word operators, two-character comparisons and unary signs into one-character
 * operator codes. Named functions are pushed as operators whose string ends in '('. Before an
 * operator is pushed, compute pops and applies stacked operators until it meets one whose last
 * character is in the given stop set. A closing parenthesis hands a function operator to
 * computeFunction, which checks the argument count against the shared, lazily filled
 * _functionList.
 */
using System;
using System.Collections.Generic;
using System.Globalization;

namespace Renlarex.Core.Tools
{
    /// <summary>
    /// Every Calculate call builds its own local stacks, so the function table is the only state
    /// shared between calls.
    /// </summary>
    public static class Calculator
    {
        #region Private variable members

        /// <summary>
        /// Records what the parser expects next, not what it just read. Operand means an operand, a
        /// prefix sign, NOT, a function or '(' must come. Operator means a number was closed by a
        /// space, or a function call was closed, so only an operator may follow. OperandOrOperator
        /// means digits are still being read, so either can follow.
        /// </summary>
        private enum TokenType
        {
            Operand = 0,
            Operator = 1,
            OperandOrOperator = 2
        }

        /// <summary>
        /// One stacked entry: a one-character code such as '+', '#' or 'K', a plain '(', or a
        /// function name ending in '(' such as 'SQRT('.
        /// </summary>
        private class Operator
        {
            #region Constructors

            public Operator(string operatorString)
            {
                _operatorString = operatorString;
            }

            /// <summary>
            /// Used for functions only. The count is the operand stack depth when the function
            /// opened, so computeFunction can tell how many arguments were pushed since.
            /// </summary>
            public Operator(string operatorString, int operantsCount)
                : this(operatorString)
            {
                _operandsCount = operantsCount;
            }

            #endregion

            #region Public properties

            public string OperatorString
            {
                get { return _operatorString; }
            }

            /// <summary>
            /// Zero for every operator built with the one-argument constructor.
            /// </summary>
            public int OperandsCount
            {
                get { return _operandsCount; }
            }

            #endregion

            #region Private member variables

            private string _operatorString;
            private int _operandsCount;

            #endregion
        }

        #endregion

        /// <summary>
        /// A list of functions
        /// 'functionname(' : number of parameters
        /// </summary>
        private static Dictionary<string, int> _functionList = new Dictionary<string, int>();

        /// <summary>
        /// Calculate a numerical expression.
        /// </summary>
        /// <param name="expression"></param>
        /// <returns></returns>
        public static decimal Calculate(string expression)
        {
            // Errors are not suppressed here, so division by zero and failing functions throw.
            return Calculate(expression, false);
        }

        /// <summary>
        /// Calculate a numerical expresstion.
        /// </summary>
        /// <param name="expression"></param>
        /// <param name="suppressCalculationErrors"></param>
        /// <returns></returns>
        public static decimal Calculate(string expression, bool suppressCalculationErrors)
        {
            // Starts as Operand because an expression must open with an operand, a sign, NOT, a
            // function or '('.
            TokenType tokenType = TokenType.Operand;
            Stack<Operator> operators = new Stack<Operator>(expression.Length);
            Stack<decimal> operands = new Stack<decimal>(expression.Length);
            // Digits and at most one decimal point collect here. The text is converted and pushed
            // only when an operator, comma, closing parenthesis or word operator ends it, or when
            // the input ends.
            string unevaluatedNumber = string.Empty;
            char token = ' ';
            string functionSymbol = string.Empty;
            // Counts the extra characters consumed by a two-character comparison; the for loop's
            // increment resets it to zero for each character.
            int passToken = 0;
            Operator stackOperator = null;

            // Fills the shared function table on the first call; later calls find it non-empty and
            // leave it unchanged.
            initFunctionList();

            int index = 0;
            for (; index < expression.Length; index++, passToken = 0)
            {
                // Reads one character per pass. The body may move index forward to skip a function
                // name, a word operator, or the second half of '<=', '>=' or '<>'.
                token = System.Convert.ToChar(expression.Substring(index, 1), CultureInfo.InvariantCulture);
                if (System.Char.IsDigit(token))
                {
                    // A digit after a space-closed number, as in '1 2', is rejected.
                    if (tokenType == TokenType.Operator)
                    {
                        throw new CalculatorParseException(index);
                    }

                    // OperandOrOperator lets the number continue with more digits or be followed
                    // by an operator.
                    unevaluatedNumber += token;
                    tokenType = TokenType.OperandOrOperator;
                }
                else
                {
                    // A letter starts either a word operator (MOD, NOT, AND, OR, XOR) or a
                    // function name. The name is read ahead with nextToken, and index is moved
                    // past it afterwards.
                    if (Char.IsLetter(token))
                    {
                        // Names are matched case-insensitively because every character read is
                        // upper-cased.
                        functionSymbol = token.ToString().ToUpperInvariant();

                        //get whole (possible) functionname until opening parenthesis found
                        bool operatorFound = false;
                        int nextToken;

                        // Reading stops at the end of input, once a word operator is recognised,
                        // or right after '(' has been appended to the name.
                        for (nextToken = index + 1; nextToken < expression.Length &&
                            !operatorFound && !functionSymbol.EndsWith("(", StringComparison.Ordinal); nextToken++)
                        {
                            token = System.Convert.ToChar(expression.Substring(nextToken, 1), CultureInfo.InvariantCulture);

                            //special case: M O D / N O T / A N D / O R / X O R
                            if (functionSymbol == "MOD" || functionSymbol == "NOT" || functionSymbol == "AND" ||
                                functionSymbol == "OR" || functionSymbol == "XOR")
                            {
                                // A word operator is recognised only when the next character is a
                                // space, '(', '-' or '+'. Otherwise the letters continue into a
                                // longer name, so 'MODE(' is read as a function name.
                                if (" (-+".IndexOf(token) >= 0)
                                {
                                    operatorFound = true;
                                    // continue still advances nextToken past the delimiter, which
                                    // is why index is later set to nextToken - 2.
                                    continue;
                                }
                            }

                            // default behaviour
                            if (char.IsNumber(token) || char.IsLetter(token) || token == ' ')
                            {
                                // Spaces are kept for now so that 'SQRT (' is accepted; they are
                                // trimmed when the '(' arrives.
                                functionSymbol += token.ToString().ToUpperInvariant();
                            }
                            else
                            {
                                if (token == '(')
                                {
                                    // TrimEnd removes only the spaces before the parenthesis. A
                                    // space inside a name stays there and makes the lookup fail.
                                    functionSymbol = functionSymbol.TrimEnd();
                                    functionSymbol += token.ToString();

                                    // The error position reported is the name's first letter, not
                                    // the parenthesis.
                                    if (!_functionList.ContainsKey(functionSymbol))
                                    {
                                        throw new CalculatorFunctionNameException(index);
                                    }
                                }
                                else
                                {
                                    // Any other character inside a name, such as the '*' in 'AB*',
                                    // is a parse error.
                                    throw new CalculatorParseException(index);
                                }
                            }
                        }

                        // MOD, AND, OR and XOR are binary and must appear in operator position,
                        // while NOT is prefix and must appear in operand position.
                        if (operatorFound)
                        {
                            //look out for malformed expression
                            //never operator before operator
                            if (functionSymbol == "NOT")
                            {
                                if (tokenType == TokenType.Operator)
                                {
                                    throw new CalculatorParseException(index);
                                }
                            }
                            else
                            {
                                // A binary word operator cannot open an expression or follow
                                // another operator.
                                if (tokenType == TokenType.Operand)
                                {
                                    throw new CalculatorParseException(index);
                                }
                            }

                            // The left operand's digits must be on the stack before pending
                            // operators are computed.
                            if (!string.IsNullOrEmpty(unevaluatedNumber))
                            {
                                operands.Push(System.Convert.ToDecimal(unevaluatedNumber, CultureInfo.InvariantCulture));
                                unevaluatedNumber = string.Empty;
                            }

                            // Each word becomes a one-letter code so compute can test it against
                            // the stop sets. A stop set lists the lower-precedence operators,
                            // which stay stacked.
                            switch (functionSymbol)
                            {
                                case "MOD":
                                    functionSymbol = "M";
                                    // MOD stops at '+', '-', comparisons and the logic words. It
                                    // first computes any pending MOD, '\', '*', '/', '%', '^' and
                                    // unary signs.
                                    compute(operators, operands, "(XOAN<>=KGU+-", suppressCalculationErrors, index);
                                    break;
                                case "NOT":
                                    functionSymbol = "N";
                                    // From lowest to highest the word levels are XOR, OR, AND,
                                    // NOT, and each stop set names only the levels below it.
                                    compute(operators, operands, "(XOA", suppressCalculationErrors, index);
                                    break;
                                case "AND":
                                    functionSymbol = "A";
                                    compute(operators, operands, "(XO", suppressCalculationErrors, index);
                                    break;
                                case "OR":
                                    functionSymbol = "O";
                                    // OR computes a pending AND first, so '6 AND 3 OR 8' gives 2
                                    // OR 8 = 10.
                                    compute(operators, operands, "(X", suppressCalculationErrors, index);
                                    break;
                                case "XOR":
                                    functionSymbol = "X";
                                    compute(operators, operands, "(", suppressCalculationErrors, index);
                                    break;
                                default:
                                    //should never be reached!
                                    break;
                            }
                            // Word operators carry no operand count; their code is a single
                            // letter.
                            operators.Push(new Operator(functionSymbol));
                            tokenType = TokenType.Operand;

                            // nextToken is one past the delimiter here, so this plus the loop
                            // increment lands index on the delimiter, which is then parsed
                            // normally. In '5 MOD 3', 'M' is at 2, nextToken ends at 6, and the
                            // space at 5 is read next.
                            index = nextToken - 2;  //index is incremented at end of outer for loop
                        }
                        else
                        {
                            // A function call cannot directly follow a space-closed number.
                            if (tokenType == TokenType.Operator)
                            {
                                throw new CalculatorParseException(index);
                            }

                            // Reaching here without a trailing '(' means the letters ran to the
                            // end of the input, as with a bare 'MOD' at the end.
                            if (!functionSymbol.EndsWith("(", StringComparison.Ordinal))
                            {
                                throw new CalculatorParseException(index);
                            }

                            // Saving operands.Count lets computeFunction count the arguments
                            // pushed between this '(' and its ')'. The trailing '(' also makes
                            // compute stop here, just as at a plain parenthesis.
                            operators.Push(new Operator(functionSymbol, operands.Count));
                            // nextToken is one past the '(' here, so after the loop increment
                            // parsing resumes right after the parenthesis.
                            index = nextToken - 1;  //index is incremented at end of outer for loop
                        }
                    }
                    else
                    {
                        switch (token)
                        {
                            case ' ':
                                // A space ends a number, so after '12 ' only an operator may
                                // follow; the number itself is pushed later.
                                if (!string.IsNullOrEmpty(unevaluatedNumber))
                                {
                                    tokenType = TokenType.Operator;
                                }
                                break;

                            // A '.' may start or continue a number, but only once per number, so
                            // '1.2.3' fails at the second point.
                            case '.':
                                if (tokenType == TokenType.Operator)
                                {
                                    throw new CalculatorParseException(index);
                                }

                                if (unevaluatedNumber.IndexOf('.') < 0)
                                {
                                    unevaluatedNumber += token;
                                    // After the point a binary operator is rejected, so '1.*2'
                                    // fails.
                                    tokenType = TokenType.Operand;
                                }
                                else
                                {
                                    throw new CalculatorParseException(index);
                                }
                                break;

                            case '+':
                            case '-':
                            case '*':
                            case '<':
                            case '>':
                            case '=':
                            case '/':
                            case '\\':
                            case '%':
                            case '^':
                                // In operand position only a sign is allowed. '-' becomes the
                                // unary code '#', '+' becomes '$', and any other operator there,
                                // as in '*3', is an error.
                                if (tokenType == TokenType.Operand)
                                {
                                    if (token == '-')
                                    {
                                        token = '#';
                                    }
                                    else
                                    {
                                        if (token == '+')
                                        {
                                            token = '$';
                                        }
                                        else
                                        {
                                            throw new CalculatorParseException(index);
                                        }
                                    }
                                }
                                passToken = 0;
                                // Two-character comparisons become one code: 'K' for '<=', 'G' for
                                // '>=' and 'U' for '<>'. passToken then makes the loop skip their
                                // second character.
                                if ((token == '<') || (token == '>'))
                                {
                                    // The bounds check keeps Substring from reading past the end
                                    // when '<' or '>' is the last character.
                                    if ((index + 1) < expression.Length)
                                    {
                                        switch (expression.Substring(index, 2))
                                        {
                                            case "<=":
                                                token = 'K';
                                                passToken = 1;
                                                break;
                                            case ">=":
                                                token = 'G';
                                                passToken = 1;
                                                break;
                                            case "<>":
                                                token = 'U';
                                                passToken = 1;
                                                break;
                                        }
                                    }
                                }

                                // Pushing the pending number first makes it the right operand of
                                // whatever operator compute applies next.
                                if (!string.IsNullOrEmpty(unevaluatedNumber))
                                {
                                    operands.Push(System.Convert.ToDecimal(unevaluatedNumber, CultureInfo.InvariantCulture));
                                    unevaluatedNumber = string.Empty;
                                }

                                // Each stop set holds the operators that bind more loosely than
                                // the incoming one. Equal levels are computed before the push, so
                                // they run left to right: '8-3-2' gives 5-2 = 3.
                                switch (token)
                                {
                                    case '#':
                                    case '$':
                                        // A unary sign computes only earlier unary signs, so it
                                        // binds tighter than '^': '-2^2' gives 4 and '2^-1' gives
                                        // 0.5.
                                        compute(operators, operands, "(XOAN<>=KGU+-M\\\\*/%^", suppressCalculationErrors, index);
                                        break;
                                    case '^':
                                        // '^' also computes a pending '^', so '2^3^2' is (2^3)^2 =
                                        // 64.
                                        compute(operators, operands, "(XOAN<>=KGU+-M\\\\*/%", suppressCalculationErrors, index);
                                        break;
                                    case '*':
                                    case '/':
                                    case '%':
                                        // '*', '/' and '%' sit above MOD and '\' and stop at them,
                                        // so '7\2*2' computes 2*2 first and gives 7\4 = 1.
                                        compute(operators, operands, "(XOAN<>=KGU+-M\\\\", suppressCalculationErrors, index);
                                        break;
                                    case '\\':
                                        // '\' computes a pending MOD, so MOD and '\' share one
                                        // level, left to right.
                                        compute(operators, operands, "(XOAN<>=KGU+-", suppressCalculationErrors, index);
                                        break;
                                    case '+':
                                    case '-':
                                        compute(operators, operands, "(XOAN<>=KGU", suppressCalculationErrors, index);
                                        break;
                                    case '<':
                                    case '>':
                                    case '=':
                                    case 'U':
                                    case 'G':
                                    case 'K':
                                        // Comparisons sit between '+'/'-' and the word operators,
                                        // so '1+1=2' compares 2 with 2 and yields -1.
                                        compute(operators, operands, "(XOAN", suppressCalculationErrors, index);
                                        break;
                                }
                                operators.Push(new Operator(token.ToString()));
                                tokenType = TokenType.Operand;
                                // Skips the second character of '<=', '>=' or '<>'; the for loop
                                // adds one more.
                                index += passToken;
                                break;

                            case '(':
                                // '(' cannot follow a space-closed number.
                                if (tokenType == TokenType.Operator)
                                {
                                    throw new CalculatorParseException(index);
                                }

                                operators.Push(new Operator(token.ToString()));
                                break;

                            case ')':
                                // Empty parentheses are valid only directly after 'PI(', the one
                                // function with no arguments.
                                if (tokenType == TokenType.Operand)
                                {
                                    if (operators.Peek().OperatorString != "PI(")
                                    {
                                        throw new CalculatorParseException(index);
                                    }
                                }

                                if (!string.IsNullOrEmpty(unevaluatedNumber))
                                {
                                    operands.Push(System.Convert.ToDecimal(unevaluatedNumber, CultureInfo.InvariantCulture));
                                    unevaluatedNumber = string.Empty;
                                }

                                //compute all unevaluated operations in brackets
                                compute(operators, operands, "(", suppressCalculationErrors, index);

                                // compute stops at the nearest '(' or function, so an empty stack
                                // means this ')' has no opening partner.
                                if (operators.Count == 0)
                                {
                                    throw new CalculatorParseException(index);
                                }

                                //left parenthesis is discarded
                                stackOperator = operators.Pop();

                                // A plain '(' is simply dropped. A function name is evaluated with
                                // the arguments gathered since it opened.
                                if (stackOperator.OperatorString != "(")
                                {
                                    //it's a function!
                                    //calculate function
                                    computeFunction(stackOperator, operands, suppressCalculationErrors, index);
                                    // After a function result only an operator may follow, as
                                    // after a space-closed number.
                                    tokenType = TokenType.Operator;
                                }
                                break;

                            // ',' separates function arguments. It needs a complete operand before
                            // it, computes the current argument down to the enclosing '(' or
                            // function, and leaves that operator on the stack.
                            case ',':
                                if (tokenType == TokenType.Operand)
                                {
                                    throw new CalculatorParseException(index);
                                }

                                if (!string.IsNullOrEmpty(unevaluatedNumber))
                                {
                                    operands.Push(System.Convert.ToDecimal(unevaluatedNumber, CultureInfo.InvariantCulture));
                                    unevaluatedNumber = string.Empty;
                                }

                                //compute all unevaluated operations in function parameter list
                                compute(operators, operands, "(", suppressCalculationErrors, index);

                                if (operators.Count == 0)
                                {
                                    throw new CalculatorParseException(index);
                                }
                                // The next argument must start with an operand.
                                tokenType = TokenType.Operand;
                                break;

                            default:
                                throw new CalculatorParseException(index);
                        }
                    }
                }
            }
            if (!string.IsNullOrEmpty(unevaluatedNumber))
            {
                //last (or only) operand
                operands.Push(System.Convert.ToDecimal(unevaluatedNumber, CultureInfo.InvariantCulture));
            }

            if (operators.Count > 0)
            {
                //check if an operator is still open, if yes, raise an exception
                foreach (Operator openOperator in operators)
                {
                    // index equals expression.Length here, so an unclosed parenthesis or function
                    // is reported at the end of the input.
                    if (openOperator.OperatorString.EndsWith("(", StringComparison.Ordinal))
                    {
                        throw new CalculatorParseException(index);
                    }
                }

                //compute the rest
                compute(operators, operands, "", suppressCalculationErrors, index);
            }
            // Any other final state gives zero rather than an error; an empty or all-blank
            // expression returns 0.
            if ((operators.Count == 0) && (operands.Count == 1))
            {
                return operands.Pop();
            }

            //else
            return decimal.Zero;
        }

        /// <summary>
        /// Private member function: Compute the unevaluated expression.
        /// </summary>
        /// <param name="operators"></param>
        /// <param name="operands"></param>
        /// <param name="calculateUntil"></param>
        /// <param name="currentPosition"></param>
        private static void compute(Stack<Operator> operators, Stack<decimal> operands, string calculateUntil,
            bool suppressNullDivision, int currentPosition)
        {
            string operation = string.Empty;
            decimal operand1 = 0;
            decimal operand2 = 0;

            // Pops and applies operators until the top one's last character appears in
            // calculateUntil. The empty stop set used at the end of Calculate empties the stack.
            while (operators.Count > 0)
            {
                // Only the last character is tested, so every function name ending in '(' matches
                // '(' just like a plain parenthesis.
                if (calculateUntil.IndexOf(operators.Peek().OperatorString.Substring(operators.Peek().OperatorString.Length - 1),
                        StringComparison.Ordinal) >= 0)
                {
                    break;
                }
                if (operators.Count > 0)
                {
                    operation = operators.Pop().OperatorString;
                }
                else
                {
                    throw new CalculatorParseException(currentPosition);
                }

                if (operands.Count > 0)
                {
                    // The right operand is on top, so it is popped first; a missing operand means
                    // a malformed expression.
                    operand2 = operands.Pop();
                }
                else
                {
                    throw new CalculatorParseException(currentPosition);
                }

                // '#', '$' and NOT take one operand; every other code also pops its left operand.
                if (operation != "#" && operation != "$" && operation != "N")
                {
                    if (operands.Count > 0)
                    {
                        operand1 = operands.Pop();
                    }
                    else
                    {
                        throw new CalculatorParseException(currentPosition);
                    }
                }

                switch (operation)
                {
                    // '^' is computed in double precision by Math.Pow and converted back. Any
                    // exception from that conversion propagates to the caller.
                    case "^":
                        double dOperand1 = System.Convert.ToDouble(operand1);
                        double dOperand2 = System.Convert.ToDouble(operand2);
                        operands.Push(System.Convert.ToDecimal(System.Math.Pow(dOperand1, dOperand2)));
                        break;
                    case "#":
                        operands.Push(-operand2);
                        break;
                    case "$":
                        operands.Push(operand2);
                        break;
                    case "-":
                        operands.Push(operand1 - operand2);
                        break;
                    case "+":
                        operands.Push(operand1 + operand2);
                        break;
                    case "*":
                        operands.Push(operand1 * operand2);
                        break;
                    case "/":
                        // With errors suppressed, a zero divisor is replaced by one, so '5/0'
                        // gives 5 instead of throwing.
                        if (operand2 == decimal.Zero)
                        {
                            if (suppressNullDivision)
                            {
                                operand2 = decimal.One;
                            }
                            else
                            {
                                throw new CalculatorDivideByZeroException(currentPosition);
                            }
                        }
                        operands.Push(operand1 / operand2);
                        break;
                    case "\\":
                        //integer division
                        operand1 = System.Math.Round(operand1);
                        operand2 = System.Math.Round(operand2);
                        if (operand2 == decimal.Zero)
                        {
                            if (suppressNullDivision)
                            {
                                operand2 = decimal.One;
                            }
                            else
                            {
                                throw new CalculatorDivideByZeroException(currentPosition);
                            }
                        }
                        operands.Push(System.Math.Truncate(operand1 / operand2));
                        break;
                    // '%' keeps fractions and takes the dividend's sign, so '7.5%2' gives 1.5.
                    case "%":
                        if (operand2 == decimal.Zero)
                        {
                            if (suppressNullDivision)
                            {
                                operand2 = decimal.One;
                            }
                            else
                            {
                                throw new CalculatorDivideByZeroException(currentPosition);
                            }
                        }
                        operands.Push(operand1 % operand2);
                        break;
                    case "M":
                        // MOD rounds first, to even on a tie, so '7.5 MOD 2' becomes 8 mod 2 = 0,
                        // while '7.5%2' is 1.5.
                        operand1 = System.Math.Round(operand1);
                        operand2 = System.Math.Round(operand2);
                        if (operand2 == decimal.Zero)
                        {
                            if (suppressNullDivision)
                            {
                                operand2 = decimal.One;
                            }
                            else
                            {
                                throw new CalculatorDivideByZeroException(currentPosition);
                            }
                        }
                        operands.Push(operand1 % operand2);
                        break;
                    case "<":
                        // Comparisons yield -1 for true and 0 for false. These act as all-ones and
                        // all-zeros integers for AND, OR and NOT, so NOT -1 is 0 and NOT 0 is -1.
                        if (operand1 < operand2)
                        {
                            operands.Push(decimal.MinusOne);
                        }
                        else
                        {
                            operands.Push(decimal.Zero);
                        }
                        break;
                    case ">":
                        if (operand1 > operand2)
                        {
                            operands.Push(decimal.MinusOne);
                        }
                        else
                        {
                            operands.Push(decimal.Zero);
                        }
                        break;
                    case "=":
                        if (operand1 == operand2)
                        {
                            operands.Push(decimal.MinusOne);
                        }
                        else
                        {
                            operands.Push(decimal.Zero);
                        }
                        break;
                    case "K":
                        if (operand1 <= operand2)
                        {
                            operands.Push(decimal.MinusOne);
                        }
                        else
                        {
                            operands.Push(decimal.Zero);
                        }
                        break;
                    case "G":
                        if (operand1 >= operand2)
                        {
                            operands.Push(decimal.MinusOne);
                        }
                        else
                        {
                            operands.Push(decimal.Zero);
                        }
                        break;
                    case "U":
                        if (operand1 != operand2)
                        {
                            operands.Push(decimal.MinusOne);
                        }
                        else
                        {
                            operands.Push(decimal.Zero);
                        }
                        break;
                    case "N":
                        // NOT rounds to a 32-bit integer and flips every bit, so NOT 5 gives -6;
                        // values outside the Int32 range make Convert.ToInt32 throw.
                        operands.Push(System.Convert.ToDecimal(~(System.Convert.ToInt32(System.Math.Round(operand2)))));
                        break;
                    case "A":
                        // Bitwise operators work on the rounded 32-bit values: '6 AND 3' gives 2,
                        // '6 OR 3' gives 7 and '6 XOR 3' gives 5.
                        operands.Push(System.Convert.ToDecimal(System.Convert.ToInt32(System.Math.Round(operand1)) & System.Convert.ToInt32(System.Math.Round(operand2))));
                        break;
                    case "O":
                        operands.Push(System.Convert.ToDecimal(System.Convert.ToInt32(System.Math.Round(operand1)) | System.Convert.ToInt32(System.Math.Round(operand2))));
                        break;
                    case "X":
                        operands.Push(System.Convert.ToDecimal(System.Convert.ToInt32(System.Math.Round(operand1)) ^ System.Convert.ToInt32(System.Math.Round(operand2))));
                        break;
                    default:
                        break;
                }
            }
        }

        /// <summary>
        /// Private member function: Evaluate a parsed function.
        /// </summary>
        /// <param name="functionOperator">Operator object containing all necessary information.</param>
        /// <param name="operands">Operand stack</param>
        /// <param name="currentPosition">Number of the char that is currently parsed by parser function. This parameter is needed to return number of faulty char when an exception is thrown.</param>
        private static void computeFunction(Operator functionOperator, Stack<decimal> operands, bool suppressCalculationErrors, int currentPosition)
        {
            double dOperand1, dOperand2;
            int iOperand1;
            decimal result = decimal.Zero;
            decimal Operand1 = decimal.Zero;
            decimal Operand2 = decimal.Zero;
            decimal Operand3 = decimal.Zero;

            // ROUND accepts two or three arguments. With two, a zero mode is pushed so the table's
            // count of three still matches and the value is rounded, not truncated.
            if (functionOperator.OperatorString == "ROUND(")
            {
                //round has only two parameters, add third
                //this simplifies programming
                if (operands.Count - functionOperator.OperandsCount == 2)
                {
                    operands.Push(decimal.Zero);
                }
            }

            // The argument count is operands.Count minus the depth saved when the function opened.
            // 'ATN2(1,2)' at the start of an expression saved 0 and now sees 2, matching the
            // table. This check sits outside the try, so a wrong count throws even when errors are
            // suppressed.
            if (_functionList[functionOperator.OperatorString] != operands.Count - functionOperator.OperandsCount)
            {
                throw new CalculatorParseException(currentPosition);
            }

            // Arguments sit on the stack with the last one on top, so multi-argument cases pop
            // them in reverse.
            try
            {
                switch (functionOperator.OperatorString)
                {
                    case "ABS(":
                        // Most functions go through double and back with Convert.ToDecimal. That
                        // conversion throws for results that are not finite or exceed the decimal
                        // range, such as SQRT(-1) or COT(0), and the catch below handles it.
                        result = System.Convert.ToDecimal(System.Math.Abs(System.Convert.ToDouble(operands.Pop())));
                        break;
                    case "ACOS(":
                        result = System.Convert.ToDecimal(System.Math.Acos(System.Convert.ToDouble(operands.Pop())));
                        break;
                    case "ASIN(":
                        result = System.Convert.ToDecimal(System.Math.Asin(System.Convert.ToDouble(operands.Pop())));
                        break;
                    case "ATAN(":
                    case "ATN(":
                        result = System.Convert.ToDecimal(System.Math.Atan(System.Convert.ToDouble(operands.Pop())));
                        break;
                    case "ATN2(":
                        // The second argument is on top and popped first, so ATN2(y, x) reaches
                        // Math.Atan2 in written order.
                        dOperand2 = System.Convert.ToDouble(operands.Pop());
                        dOperand1 = System.Convert.ToDouble(operands.Pop());
                        result = System.Convert.ToDecimal(System.Math.Atan2(dOperand1, dOperand2));
                        break;
                    case "CEILING(":
                        result = System.Convert.ToDecimal(System.Math.Ceiling(System.Convert.ToDouble(operands.Pop())));
                        break;
                    case "COS(":
                        result = System.Convert.ToDecimal(System.Math.Cos(System.Convert.ToDouble(operands.Pop())));
                        break;
                    case "COT(":
                        result = System.Convert.ToDecimal(1 / System.Math.Tan(System.Convert.ToDouble(operands.Pop())));
                        break;
                    case "DEGREES(":
                        result = System.Convert.ToDecimal((180 * System.Convert.ToDouble(operands.Pop())) / System.Math.PI);
                        break;
                    case "EXP(":
                        result = System.Convert.ToDecimal(System.Math.Exp(System.Convert.ToDouble(operands.Pop())));
                        break;
                    case "FIX(":
                        // FIX truncates toward zero and FLOOR/INT round down, so FIX(-2.5) is -2
                        // and INT(-2.5) is -3; both stay in decimal.
                        result = System.Math.Truncate(operands.Pop());
                        break;
                    case "FLOOR(":
                    case "INT(":
                        result = System.Math.Floor(operands.Pop());
                        break;
                    case "IIF(":
                        // IIF pops its three arguments in reverse. Any non-zero condition,
                        // including -1 from a comparison, selects the second argument, so
                        // IIF(1<2,10,20) gives 10.
                        Operand3 = operands.Pop();
                        Operand2 = operands.Pop();
                        Operand1 = operands.Pop();
                        if (Operand1 == decimal.Zero)
                        {
                            result = Operand3;
                        }
                        else
                        {
                            result = Operand2;
                        }
                        break;
                    case "LOG(":
                        result = System.Convert.ToDecimal(System.Math.Log(System.Convert.ToDouble(operands.Pop())));
                        break;
                    case "LOG10(":
                        result = System.Convert.ToDecimal(System.Math.Log10(System.Convert.ToDouble(operands.Pop())));
                        break;
                    // PI( takes no arguments; the ')' check in Calculate allows an empty '()' for
                    // it.
                    case "PI(":
                        result = System.Convert.ToDecimal(System.Math.PI);
                        break;
                    case "POWER(":
                        dOperand2 = System.Convert.ToDouble(operands.Pop());
                        dOperand1 = System.Convert.ToDouble(operands.Pop());
                        result = System.Convert.ToDecimal(System.Math.Pow(dOperand1, dOperand2));
                        break;
                    case "RADIANS(":
                        result = System.Convert.ToDecimal((System.Math.PI * System.Convert.ToDouble(operands.Pop())) / 180);
                        break;
                    case "ROUND(":
                        // The pops run in reverse: mode, then digit count, then value.
                        // Convert.ToInt32 rounds the mode and the digit count to whole numbers.
                        iOperand1 = System.Convert.ToInt32(operands.Pop());
                        int iOperand2 = System.Convert.ToInt32(operands.Pop());
                        dOperand1 = System.Convert.ToDouble(operands.Pop());
                        // Mode 0 rounds; any other mode truncates.
                        if (iOperand1 == 0)
                        {
                            if (iOperand2 < 0)
                            {
                                // A negative digit count rounds left of the point: ROUND(1234,-2)
                                // divides by 100 to 12.34, rounds to 12 and multiplies back to
                                // 1200.
                                result = System.Convert.ToDecimal(System.Math.Round((dOperand1 / System.Math.Pow(10.0, -(double)iOperand2)), 0) * System.Math.Pow(10.0, (double)System.Math.Abs(iOperand2)));
                                break;
                            }
                            // Math.Round throws for a digit count above 15, which the catch below
                            // reports like any other function failure.
                            result = System.Convert.ToDecimal(System.Math.Round(dOperand1, iOperand2));
                        }
                        else
                        {
                            // Truncation scales by ten to the digit count, cuts off the fraction
                            // and scales back: ROUND(3.789,2,1) goes 378.9, then 378, then 3.78.
                            result = System.Convert.ToDecimal(System.Math.Truncate(dOperand1 / System.Math.Pow(10.0, -(double)iOperand2)) * System.Math.Pow(10.0, -(double)iOperand2));
                        }
                        break;
                    case "SIGN(":
                    case "SGN(":
                        // SIGN yields -1, 0 or 1.
                        result = System.Convert.ToDecimal(System.Math.Sign(System.Convert.ToDouble(operands.Pop())));
                        break;
                    case "SIN(":
                        result = System.Convert.ToDecimal(System.Math.Sin(System.Convert.ToDouble(operands.Pop())));
                        break;
                    case "SQR(":
                    case "SQRT(":
                        result = System.Convert.ToDecimal(System.Math.Sqrt(System.Convert.ToDouble(operands.Pop())));
                        break;
                    case "SQUARE(":
                        result = System.Convert.ToDecimal(System.Math.Pow(System.Convert.ToDouble(operands.Pop()), 2));
                        break;
                    case "TAN(":
                        result = System.Convert.ToDecimal(System.Math.Tan(System.Convert.ToDouble(operands.Pop())));
                        break;
                }
            }
            catch
            {
                // With suppression, any failure inside the switch gives 1 instead of an exception.
                if (suppressCalculationErrors)
                {
                    result = decimal.One;
                }
                else
                {
                    throw new CalculatorFunctionCalculationException(currentPosition);
                }
            }
            // On success the result replaces the popped arguments, leaving the stack one deeper
            // than when the function opened.
            operands.Push(result);
        }

        /// <summary>
        /// Private static member function that initializes the function list.
        /// </summary>
        private static void initFunctionList()
        {
            // The table is filled only while empty, so repeated Calculate calls do not add keys
            // twice.
            if (_functionList.Count == 0)
            {
                // Keys keep the trailing '(' because the parser spells function names that way;
                // values are the argument counts computeFunction expects.
                _functionList.Add("ABS(", 1);
                _functionList.Add("ACOS(", 1);
                _functionList.Add("ASIN(", 1);
                _functionList.Add("ATAN(", 1);
                _functionList.Add("ATN(", 1);
                _functionList.Add("ATN2(", 2);
                _functionList.Add("CEILING(", 1);
                _functionList.Add("COS(", 1);
                _functionList.Add("COT(", 1);
                _functionList.Add("DEGREES(", 1);
                _functionList.Add("EXP(", 1);
                _functionList.Add("FIX(", 1);
                _functionList.Add("FLOOR(", 1);
                // IIF takes the condition, then the value for non-zero, then the value for zero.
                _functionList.Add("IIF(", 3);
                _functionList.Add("INT(", 1);
                _functionList.Add("LOG(", 1);
                _functionList.Add("LOG10(", 1);
                _functionList.Add("PI(", 0);
                _functionList.Add("POWER(", 2);
                _functionList.Add("RADIANS(", 1);
                // ROUND is listed with three arguments; a two-argument call is padded with a zero
                // mode in computeFunction.
                _functionList.Add("ROUND(", 3);
                _functionList.Add("SGN(", 1);
                _functionList.Add("SIGN(", 1);
                _functionList.Add("SIN(", 1);
                _functionList.Add("SQR(", 1);
                _functionList.Add("SQRT(", 1);
                _functionList.Add("SQUARE(", 1);
                _functionList.Add("TAN(", 1);
            }

        }
    }
}
