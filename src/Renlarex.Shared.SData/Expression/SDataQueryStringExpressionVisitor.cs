// Part of the SData client library: turns a Core expression into the text of an SData "where"
// parameter (the same language the SDataUri parser reads back).
using System;
using System.Globalization;
using System.Linq;
using System.Text;
using Renlarex.Core.Expressions;

namespace Renlarex.Shared.SData.Expression
{
    /// <summary>
    /// Writes: and, or, not, eq, ne, gt, ge, lt, le, like, in (...), between ... and ...,
    /// +, -, mul, div, parentheses, 'text' (quotes doubled), numbers, @date@, true, false, null
    /// and field names. "is null" is written as "eq null".
    /// </summary>
    public static class SDataQueryStringExpressionVisitor
    {
        /// <summary>
        /// The where text of the expression, or null for no expression.
        /// </summary>
        public static string GetSDataQueryString(IExpression expression)
        {
            if (expression == null)
                return null;
            var sb = new StringBuilder();
            Write(sb, expression);
            return sb.ToString();
        }

        private static void Write(StringBuilder sb, IExpression expression)
        {
            switch (expression)
            {
                case LogicalOperatorExpression logical:
                    var op = logical is LogicalOrExpression ? " or " : " and ";
                    var first = true;
                    foreach (IExpression child in logical.Children)
                    {
                        if (!first) sb.Append(op);
                        first = false;
                        var nested = child is LogicalOperatorExpression;
                        if (nested) sb.Append('(');
                        Write(sb, child);
                        if (nested) sb.Append(')');
                    }
                    break;
                case NotExpression not:
                    sb.Append("not (");
                    Write(sb, not.Operant);
                    sb.Append(')');
                    break;
                case IsNullExpression isNull:
                    Write(sb, isNull.Operant);
                    sb.Append(" eq null");
                    break;
                case IsNotNullExpression isNotNull:
                    Write(sb, isNotNull.Operant);
                    sb.Append(" ne null");
                    break;
                case ParanthesesExpression parentheses:
                    sb.Append('(');
                    Write(sb, parentheses.Operant);
                    sb.Append(')');
                    break;
                case BinaryExpression binary:
                    Write(sb, binary.Left);
                    sb.Append(' ').Append(OperatorOf(binary)).Append(' ');
                    Write(sb, binary.Right);
                    break;
                case LikeExpression like:
                    Write(sb, like.Test);
                    sb.Append(" like ");
                    WriteLiteral(sb, Pattern(like));
                    break;
                case InExpression inExpression:
                    Write(sb, inExpression.Test);
                    sb.Append(" in (");
                    var firstArgument = true;
                    foreach (IExpression argument in inExpression.Arguments)
                    {
                        if (!firstArgument) sb.Append(", ");
                        firstArgument = false;
                        Write(sb, argument);
                    }
                    sb.Append(')');
                    break;
                case BetweenExpression between:
                    Write(sb, between.Test);
                    sb.Append(" between ");
                    Write(sb, between.LowerBound);
                    sb.Append(" and ");
                    Write(sb, between.UpperBound);
                    break;
                case FieldExpression field:
                    sb.Append(field.Name);
                    break;
                case LiteralExpression literal:
                    WriteLiteral(sb, literal.Value);
                    break;
                default:
                    throw new NotSupportedException("The expression " + expression.GetType().Name + " has no SData query form.");
            }
        }

        private static string OperatorOf(BinaryExpression binary)
        {
            switch (binary)
            {
                case EqualsExpression _: return "eq";
                case NotEqualsExpression _: return "ne";
                case GreaterThanExpression _: return "gt";
                case GreaterThanOrEqualExpression _: return "ge";
                case LessThanExpression _: return "lt";
                case LessThanOrEqualExpression _: return "le";
                case PlusExpression _: return "+";
                case MinusExpression _: return "-";
                case MultiplyExpression _: return "mul";
                case DivideExpression _: return "div";
                default:
                    throw new NotSupportedException("The operator " + binary.GetType().Name + " has no SData query form.");
            }
        }

        private static string Pattern(LikeExpression like)
        {
            switch (like.Matchmode)
            {
                case LikeMatchmode.StartsWith: return like.Pattern + "%";
                case LikeMatchmode.EndsWith: return "%" + like.Pattern;
                case LikeMatchmode.Any: return "%" + like.Pattern + "%";
                default: return like.Pattern;
            }
        }

        private static void WriteLiteral(StringBuilder sb, object value)
        {
            if (value == null || value is DBNull)
                sb.Append("null");
            else if (value is bool)
                sb.Append((bool)value ? "true" : "false");
            else if (value is DateTime)
                sb.Append('@').Append(((DateTime)value).ToString(((DateTime)value).TimeOfDay == TimeSpan.Zero ? "yyyy-MM-dd" : "yyyy-MM-ddTHH:mm:ss", CultureInfo.InvariantCulture)).Append('@');
            else if (value is string || value is char || value is Guid || value is Enum)
                sb.Append('\'').Append(Convert.ToString(value, CultureInfo.InvariantCulture).Replace("'", "''")).Append('\'');
            else
                sb.Append(Convert.ToString(value, CultureInfo.InvariantCulture));
        }
    }
}
