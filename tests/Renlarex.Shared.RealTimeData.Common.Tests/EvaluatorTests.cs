/*
 * Tests Evaluator.Evaluate on constant expressions without a context object. Eval starts the
 * result type as Undefined and lets the evaluator set it by ref. It returns "Type:value" formatted
 * with the invariant culture, so decimals print with a dot. The tests cover operator precedence,
 * built-in functions, widening of large whole numbers to Decimal, and typed errors that can be
 * suppressed.
 */
using Renlarex.Shared.RealTimeData.Common;
using Renlarex.Shared.RealTimeData.Common.Evaluator;
using Xunit;
using Ev = Renlarex.Shared.RealTimeData.Common.Evaluator.Evaluator;

namespace Renlarex.Shared.RealTimeData.Common.Tests
{
    public class EvaluatorTests
    {
        private static string Eval(string expression)
        {
            var type = Enumerations.DataTypeSimple.Undefined;
            var result = Ev.Evaluate(null, expression, ref type);
            return type + ":" + System.Convert.ToString(result, System.Globalization.CultureInfo.InvariantCulture);
        }

        /// <summary>
        /// Traces: 2^3*2 is 8*2=16, so ^ binds above *. 10-4-3 is (10-4)-3=3, so minus is
        /// left-associative. "/" yields Decimal (3.5) and "\" yields whole-number Integer (3). 9
        /// MOD 5\2 expects 1: 5\2=2, then 9 MOD 2=1, so "\" binds tighter than MOD (left to right
        /// would give 4\2=2). NOT binds looser than the comparisons.
        /// </summary>
        [Theory]
        [InlineData("2+3*4", "Integer:14")]
        [InlineData("(2+3)*4", "Integer:20")]
        [InlineData("7/2", "Decimal:3.5")]
        [InlineData("7\\2", "Integer:3")]
        [InlineData("2^3*2", "Integer:16")]
        [InlineData("10-4-3", "Integer:3")]
        [InlineData("1+7 MOD 5", "Integer:3")]
        [InlineData("9 MOD 5\\2", "Integer:1")]
        [InlineData("1 < 2 AND NOT 3 > 4", "Boolean:True")]
        public void Operators_FollowPrecedence(string expression, string expected)
        {
            Assert.Equal(expected, Eval(expression));
        }

        /// <summary>
        /// ROUND(2.345, 2, 0) is expected to round the third decimal up to 2.35. DATESERIAL(2020,
        /// 2, 29) is a valid leap day. A #T...# time literal is not empty.
        /// </summary>
        [Theory]
        [InlineData("LEFT(\"abcdef\", 2) & RIGHT(\"xyz\", 1)", "String:abz")]
        [InlineData("IIF(2 > 1, \"yes\", \"no\")", "String:yes")]
        [InlineData("ROUND(2.345, 2, 0)", "Decimal:2.35")]
        [InlineData("YEAR(DATESERIAL(2020, 2, 29))", "Integer:2020")]
        [InlineData("ISEMPTY(#T10:30:15#)", "Boolean:False")]
        [InlineData("GETDATAREFVALUE(TRUE, 0)", "Boolean:True")]
        public void Functions(string expression, string expected)
        {
            Assert.Equal(expected, Eval(expression));
        }

        [Fact]
        public void WholeNumbers_BeyondTheIntegerRange_StayDecimal()
        {
            // 100000*100000 = 10,000,000,000, above Int32's 2,147,483,647, so the result type must
            // be Decimal rather than an overflowed Integer.
            Assert.Equal("Decimal:10000000000", Eval("100000*100000"));
        }

        [Fact]
        public void Errors_AreTyped_AndSuppressible()
        {
            Assert.Throws<EvaluatorDivideByZeroException>(() => Eval("1/0"));
            Assert.Throws<EvaluatorFunctionNameException>(() => Eval("NOSUCH(1)"));
            Assert.Throws<EvaluatorParseException>(() => Eval("1 2"));

            var type = Enumerations.DataTypeSimple.Undefined;
            // The extra true argument makes the same division by zero end without an exception.
            Ev.Evaluate(null, "1/0", ref type, true);
        }
    }
}
