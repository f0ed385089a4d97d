/*
 * Static factory for FunctionExpression nodes. Each method fixes a lower-case function name and
 * lays out the arguments in a fixed order, wrapping int, long and string inputs as literals
 * through new LiteralExpression or Expression.Literal. Only Count(field, alias) sets an alias;
 * every other method leaves it null. No method checks its arguments, so a null single argument
 * becomes a null entry in Arguments.
 */
namespace Renlarex.Core.Expressions
{
    using System;

    public static class Functions
    {
        /// <summary>
        /// Single-argument wrappers like this one produce an Arguments list of length one that
        /// holds the given node.
        /// </summary>
        public static FunctionExpression Ascii(IExpression field)
        {
            return new FunctionExpression("ascii", null, field);
        }

        public static FunctionExpression Char(IExpression field)
        {
            return new FunctionExpression("char", null, field);
        }

        /// <summary>
        /// fields is forwarded as the params array itself, so Concat(a, b, c) gives three arguments
        /// in that order and Concat() gives none.
        /// </summary>
        public static FunctionExpression Concat(params IExpression[] fields)
        {
            return new FunctionExpression("concat", null, fields);
        }

        /// <summary>
        /// Position and count become literals after the field, so SubString(f, 2, 3) gives
        /// arguments [f, 2, 3]. The two-argument overload leaves out the count.
        /// </summary>
        public static FunctionExpression SubString(FieldExpression field, int pos, int count)
        {
            return new FunctionExpression("substring", null, field, new LiteralExpression(pos), new LiteralExpression(count));
        }

        public static FunctionExpression SubString(FieldExpression field, int pos)
        {
            return new FunctionExpression("substring", null, field, new LiteralExpression(pos));
        }

        /// <summary>
        /// Same layout, but the string is wrapped as a literal and placed first: SubString("abc",
        /// 1) gives ["abc", 1].
        /// </summary>
        public static FunctionExpression SubString(string literal, int pos, int count)
        {
            return new FunctionExpression("substring", null, new LiteralExpression(literal), new LiteralExpression(pos), new LiteralExpression(count));
        }

        public static FunctionExpression SubString(string literal, int pos)
        {
            return new FunctionExpression("substring", null, new LiteralExpression(literal), new LiteralExpression(pos));
        }

        /// <summary>
        /// Left and Right both place the count after the field, as a literal.
        /// </summary>
        public static FunctionExpression Left(FieldExpression field, int count)
        {
            return new FunctionExpression("left", null, field, new LiteralExpression(count));
        }

        public static FunctionExpression Right(FieldExpression field, int count)
        {
            return new FunctionExpression("right", null, field, new LiteralExpression(count));
        }

        public static FunctionExpression Lower(FieldExpression field)
        {
            return new FunctionExpression("lower", null, field);
        }

        public static FunctionExpression Upper(FieldExpression field)
        {
            return new FunctionExpression("upper", null, field);
        }

        public static FunctionExpression Upper(LikeExpression field)
        {
            return new FunctionExpression("upper", null, field);
        }

        
        public static FunctionExpression Length(FieldExpression field)
        {
            return new FunctionExpression("length", null, field);
        }

        /// <summary>
        /// All three parts are taken as expressions, in source, find, replace order. The overload
        /// below instead wraps find and replace as literals.
        /// </summary>
        public static FunctionExpression Replace(IExpression source, IExpression find, IExpression replace)
        {
            return new FunctionExpression("replace", null, source, find, replace);
        }

        public static FunctionExpression Replace(FieldExpression field, string find, string replace)
        {
            return new FunctionExpression("replace", null, field, Expression.Literal(find), Expression.Literal(replace));
        }

        /// <summary>
        /// The text to find comes first and the expression second, the reverse of this method's
        /// parameter order, so Locate(f, "x") gives ["x", f]. The three-argument overload appends
        /// start as a third literal.
        /// </summary>
        public static FunctionExpression Locate(IExpression field, string find)
        {
            return new FunctionExpression("locate", null, Expression.Literal(find), field);
        }

        public static FunctionExpression Locate(IExpression field, string find, int start)
        {
            return new FunctionExpression("locate", null, Expression.Literal(find), field, Expression.Literal(start));
        }

        public static FunctionExpression Trim(IExpression field)
        {
            return new FunctionExpression("trim", null, field);
        }

        public static FunctionExpression LTrim(IExpression field)
        {
            return new FunctionExpression("ltrim", null, field);
        }

        public static FunctionExpression RTrim(IExpression field)
        {
            return new FunctionExpression("rtrim", null, field);
        }

        public static FunctionExpression Abs(IExpression field)
        {
            return new FunctionExpression("abs", null, field);
        }

        /// <summary>
        /// The C# name Ceil maps to the function name "ceiling", just as Pow maps to "power".
        /// </summary>
        public static FunctionExpression Ceil(IExpression field)
        {
            return new FunctionExpression("ceiling", null, field);
        }

        public static FunctionExpression Floor(IExpression field)
        {
            return new FunctionExpression("floor", null, field);
        }

        public static FunctionExpression Pow(IExpression field)
        {
            return new FunctionExpression("power", null, field);
        }

        /// <summary>
        /// Round and Truncate take the decimals either as an expression or as an int wrapped as a
        /// literal, so Round(f, 2) gives [f, 2].
        /// </summary>
        public static FunctionExpression Round(IExpression field, IExpression decimals)
        {
            return new FunctionExpression("round", null, field, decimals);
        }

        public static FunctionExpression Round(IExpression field, int decimals)
        {
            return new FunctionExpression("round", null, field, Expression.Literal(decimals));
        }

        public static FunctionExpression Sign(IExpression field)
        {
            return new FunctionExpression("sign", null, field);
        }
        public static FunctionExpression Truncate(IExpression field, IExpression decimals)
        {
            return new FunctionExpression("truncate", null, field, decimals);
        }

        public static FunctionExpression Truncate(IExpression field, int decimals)
        {
            return new FunctionExpression("truncate", null, field, Expression.Literal(decimals));
        }

        /// <summary>
        /// Each date-part extractor takes one expression argument.
        /// </summary>
        public static FunctionExpression Year(IExpression field)
        {
            return new FunctionExpression("year", null, field);
        }

        public static FunctionExpression Month(IExpression field)
        {
            return new FunctionExpression("month", null, field);
        }

        public static FunctionExpression Day(IExpression field)
        {
            return new FunctionExpression("day", null, field);
        }

        public static FunctionExpression Hour(IExpression field)
        {
            return new FunctionExpression("hour", null, field);
        }

        public static FunctionExpression Minute(IExpression field)
        {
            return new FunctionExpression("minute", null, field);
        }

        public static FunctionExpression Second(IExpression field)
        {
            return new FunctionExpression("second", null, field);
        }

        public static FunctionExpression Millisecond(IExpression field)
        {
            return new FunctionExpression("millisecond", null, field);
        }

        /// <summary>
        /// Uses the name-only constructor, so the call has no arguments; CurrentTime and
        /// CurrentDate do the same.
        /// </summary>
        public static FunctionExpression CurrentTimestamp()
        {
            return new FunctionExpression("currenttimestamp");
        }

        public static FunctionExpression CurrentTime()
        {
            return new FunctionExpression("currenttime");
        }

        public static FunctionExpression CurrentDate()
        {
            return new FunctionExpression("currentdate");
        }

        /// <summary>
        /// Date arithmetic puts the field first and the count second, and the int overloads wrap
        /// the count as a literal. The day, month and year variants differ only in the function
        /// name.
        /// </summary>
        public static FunctionExpression DateAdd(IExpression field , IExpression count)
        {
            return new FunctionExpression("dateadd", null, field, count);
        }

        public static FunctionExpression DateAdd(IExpression field, int count)
        {
            return new FunctionExpression("dateadd", null, field, Expression.Literal(count));
        }

        public static FunctionExpression DateAddMonth(IExpression field, IExpression count)
        {
            return new FunctionExpression("dateaddmonth", null, field, count);
        }

        public static FunctionExpression DateAddMonth(IExpression field, int count)
        {
            return new FunctionExpression("dateaddmonth", null, field, Expression.Literal(count));
        }

        public static FunctionExpression DateAddYear(IExpression field, IExpression count)
        {
            return new FunctionExpression("dateaddyear", null, field, count);
        }

        public static FunctionExpression DateAddYear(IExpression field, int count)
        {
            return new FunctionExpression("dateaddyear", null, field, Expression.Literal(count));
        }

        public static FunctionExpression DateSub(IExpression field, IExpression count)
        {
            return new FunctionExpression("datesub", null, field, count);
        }

        public static FunctionExpression DateSub(IExpression field, int count)
        {
            return new FunctionExpression("datesub", null, field, Expression.Literal(count));
        }

        public static FunctionExpression DateSubMonth(IExpression field, IExpression count)
        {
            return new FunctionExpression("datesubmonth", null, field, count);
        }

        public static FunctionExpression DateSubMonth(IExpression field, int count)
        {
            return new FunctionExpression("datesubmonth", null, field, Expression.Literal(count));
        }

        public static FunctionExpression DateSubYear(IExpression field, IExpression count)
        {
            return new FunctionExpression("datesubyear", null, field, count);
        }

        public static FunctionExpression DateSubYear(IExpression field, int count)
        {
            return new FunctionExpression("datesubyear", null, field, Expression.Literal(count));
        }

        public static FunctionExpression TimestampAdd(IExpression field, IExpression count)
        {
            return new FunctionExpression("timestampadd", null, field, count);
        }

        /// <summary>
        /// The count here is Int64, unlike the int counts of the date functions, and is wrapped as
        /// a literal of that value.
        /// </summary>
        public static FunctionExpression TimestampAdd(IExpression field, Int64 count)
        {
            return new FunctionExpression("timestampadd", null, field, Expression.Literal(count));
        }

        public static FunctionExpression TimestampSub(IExpression field, IExpression count)
        {
            return new FunctionExpression("timestampsub", null, field, count);
        }

        public static FunctionExpression TimestampSub(IExpression field, Int64 count)
        {
            return new FunctionExpression("timestampsub", null, field, Expression.Literal(count));
        }

        /// <summary>
        /// Each cast helper takes one argument, and the target type is carried only by the function
        /// name.
        /// </summary>
        public static FunctionExpression CastToString(IExpression field)
        {
            return new FunctionExpression("casttostring", null, field);
        }

        public static FunctionExpression CastToDateTime(IExpression field)
        {
            return new FunctionExpression("casttodatetime", null, field);
        }
        public static FunctionExpression CastToDecimal(IExpression field)
        {
            return new FunctionExpression("casttodecimal", null, field);
        }

        public static FunctionExpression CastToInt(IExpression field)
        {
            return new FunctionExpression("casttoint", null, field);
        }

        /// <summary>
        /// Forwards the params array like Concat, so arguments keep the caller's order.
        /// </summary>
        public static FunctionExpression Coalesce(params IExpression[] fields)
        {
            return new FunctionExpression("coalesce", null, fields);
        }

        /// <summary>
        /// The only factory here that sets an alias: Count(f, "n") gives a count call whose Alias
        /// is "n".
        /// </summary>
        public static FunctionExpression Count(IExpression field, string alias)
        {
            return new FunctionExpression("count", alias, field);
        }

        public static FunctionExpression Count(IExpression field)
        {
            return new FunctionExpression("count", null, field);
        }

        /// <summary>
        /// countdistinct is its own function name rather than a flag on count.
        /// </summary>
        public static FunctionExpression CountDistinct(IExpression field)
        {
            return new FunctionExpression("countdistinct", null, field);
        }

        /// <summary>
        /// Aggregates take one expression argument and no alias; calling As on the result adds one.
        /// </summary>
        public static FunctionExpression Sum(IExpression field)
        {
            return new FunctionExpression("sum", null, field);
        }

        public static FunctionExpression Min(IExpression field)
        {
            return new FunctionExpression("min", null, field);
        }

        public static FunctionExpression Max(IExpression field)
        {
            return new FunctionExpression("max", null, field);
        }
   }
}
