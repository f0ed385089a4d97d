/*
 * Translates a tree of Renlarex.Core expression nodes into a System.Linq.Expressions tree over one
 * typed parameter, then compiles it into a predicate. GetCompiledValidationLambda creates the
 * parameter and hands the root node to Visit. Visit dispatches on NodeType to the Visit helpers,
 * and they call back into Visit for child nodes, all sharing that one parameter. In, Between and
 * multi-child logical nodes are rewritten into chains of comparisons joined by binary And/Or
 * nodes. Comparisons on a string or DateTime parameter go through the matching static Compare
 * method.
 */
using System;
using System.Collections.Generic;
using System.Linq.Expressions;
using Renlarex.Core.Expressions;
using Expression = System.Linq.Expressions.Expression;
using ParameterExpression = System.Linq.Expressions.ParameterExpression;
using ExpressionType = Renlarex.Core.Expressions.ExpressionType;

namespace Renlarex.Shared.Validation
{
    public class LinqExpressionAdapter
    {
        /// <summary>
        /// Each call builds and compiles a new delegate, and every Parameter node in the tree
        /// becomes that delegate's single argument, named value.
        /// </summary>
        public Func<T, bool> GetCompiledValidationLambda<T>(Renlarex.Core.Expressions.IExpression expression)
        {
            var parameter = Expression.Parameter(typeof(T), "value");
            var body = Visit(expression, parameter);
            var lambda = Expression.Lambda<Func<T, bool>>(body, parameter);
            return lambda.Compile();
        }

        /// <summary>
        /// An empty child list yields the constant true for both And and Or nodes. With two or more
        /// children the result nests to the right: children a, b, c give a op (b op c) through
        /// VisitNextLogical. Expression.And and Expression.Or on bool operands evaluate both sides.
        /// </summary>
        private Expression VisitLogical(Func<Expression, Expression, Expression> createExpression, LogicalOperatorExpression expression, ParameterExpression parameter)
        {
            if (expression.Children.Count == 0)
            {
                return Expression.Constant(true);
            }
            if (expression.Children.Count == 1)
            {
                return Visit(expression.Children[0], parameter);
            }
            else
            {
                return createExpression(Visit(expression.Children[0], parameter), VisitNextLogical(createExpression, expression.Children, 0, parameter));
            }
        }

        /// <summary>
        /// count is the index already consumed; it is incremented first, and the last child is
        /// returned unwrapped as the innermost right operand. With three children, the call with
        /// count 0 handles index 1 and recurses, and the call with count 1 returns child 2.
        /// </summary>
        private Expression VisitNextLogical(Func<Expression, Expression, Expression> createExpression, IList<IExpression> expressions, int count, ParameterExpression parameter)
        {
            count++;
            // the last is the right hand side!
            if (count < expressions.Count - 1)
            {
                return createExpression(Visit(expressions[count], parameter), VisitNextLogical(createExpression, expressions, count, parameter));
            }
            return Visit(expressions[count], parameter);
        }

        /// <summary>
        /// Expands test IN (a, b, c) into test = a Or (test = b Or test = c). Each equality is
        /// built as a core Eq node and then visited, so string and DateTime comparisons get the
        /// Compare treatment. An empty argument list gives the constant false.
        /// </summary>
        private Expression VisitIn(InExpression expression, ParameterExpression parameter)
        {
            if (expression.Arguments.Count == 0)
            {
                return Expression.Constant(false);
            }
            if (expression.Arguments.Count == 1)
            {
                return Visit(Renlarex.Core.Expressions.Expression.Eq(expression.Test, expression.Arguments[0]), parameter);
            }
            return Expression.Or(Visit(Renlarex.Core.Expressions.Expression.Eq(expression.Test, expression.Arguments[0]), parameter), VisitNextIn(expression, 0, parameter));
        }

        /// <summary>
        /// Uses the same right-nesting as VisitNextLogical: count is the last argument index
        /// already handled, and the final argument ends the chain.
        /// </summary>
        private Expression VisitNextIn(InExpression expression, int count, ParameterExpression parameter)
        {
            count++;
            // the last is the right hand side!
            if (count < expression.Arguments.Count - 1)
            {
                return Expression.Or(Visit(Renlarex.Core.Expressions.Expression.Eq(expression.Test, expression.Arguments[count]), parameter), VisitNextIn(expression, count, parameter));
            }
            return Visit(Renlarex.Core.Expressions.Expression.Eq(expression.Test, expression.Arguments[count]), parameter);
        }

        /// <summary>
        /// Both bounds are inclusive: Between(x, 1, 5) becomes x &gt;= 1 And x &lt;= 5.
        /// </summary>
        private Expression VisitBetween(BetweenExpression expression, ParameterExpression parameter)
        {
            // A between operator is just sugar.

            // Add the expression in the left part of the and expression
            var lhs = Visit(Renlarex.Core.Expressions.Expression.Ge(expression.Test, expression.LowerBound), parameter);
            // Add the expression in the right part of the and expression
            var rhs = Visit(Renlarex.Core.Expressions.Expression.Le(expression.Test, expression.UpperBound), parameter);
            // conbine the expression with and
            return Expression.And(lhs, rhs);
        }

        private Expression VisitIsNotNull(IsNotNullExpression expression, ParameterExpression parameter)
        {
            // The operand is boxed to object so that value-type operands can be compared with null.
            var operand = Visit(expression.Operant, parameter);
            return Expression.NotEqual(Expression.Convert(operand, typeof(object)), Expression.Constant(null, typeof(object)));
        }

        /// <summary>
        /// Reads the property named by the field from the parameter's type; Expression.Property
        /// throws ArgumentException when that type has no such property. The field node is also
        /// handed a list holding a new parameter named item of the same type.
        /// </summary>
        private Expression VisitField(FieldExpression expression, ParameterExpression parameter)
        {
            var itemParameter = Expression.Parameter(parameter.Type, "item");
            var parameters = new List<ParameterExpression>();
            parameters.Add(itemParameter);
            var result = Expression.Property(parameter, expression.Name);
            expression.Assign(parameters);
            return result;
        }

        /// <summary>
        /// The string and DateTime branches test the lambda parameter's type, not the operands'
        /// types. For example, with T = string, value &lt; "m" becomes string.Compare(value, "m")
        /// &lt; 0.
        /// </summary>
        private Expression VisitComparisonOperator(Func<Expression, Expression, Expression> createExpression, ComparisonOperatorExpression expression, ParameterExpression parameter)
        {
            var lhs = Visit(expression.Left, parameter);
            var rhs = Visit(expression.Right, parameter);
            if (expression.Left is Renlarex.Core.Expressions.ParameterExpression || expression.Right is Renlarex.Core.Expressions.ParameterExpression)
            {
                // X or Y is a parameter (conversion is needed because validation accepts typeof(object))
                lhs = Expression.Convert(lhs, parameter.Type);
                rhs = Expression.Convert(rhs, parameter.Type);
            }
            if (parameter.Type == typeof(string))
            {
                // Special type string, use string.Compare instead of ==
                return CreateStringComparisonExpression(createExpression, lhs, rhs);
            }

            if (parameter.Type == typeof(DateTime))
            {
                // Special type datetime, use DateTime.Compare
                return CreateDateTimeComparisonExpression(createExpression, lhs, rhs);
            }

            // All other types use the operator directly, so both operand expressions must already
            // have types that the operator accepts.
            return createExpression(lhs, rhs);
        }

        /// <summary>
        /// Each case casts the node to the class that matches its NodeType. Node types without a
        /// case return null.
        /// </summary>
        private Expression Visit(Renlarex.Core.Expressions.IExpression expression, ParameterExpression parameter)
        {
            switch (expression.NodeType)
            {
                case ExpressionType.Between:
                    return VisitBetween((BetweenExpression)expression, parameter);
                case ExpressionType.Equals:
                    return VisitComparisonOperator(Expression.Equal, (ComparisonOperatorExpression)expression, parameter);
                case ExpressionType.GreaterThan:
                    return VisitComparisonOperator(Expression.GreaterThan, (ComparisonOperatorExpression)expression, parameter);
                case ExpressionType.GreaterThanOrEqual:
                    return VisitComparisonOperator(Expression.GreaterThanOrEqual, (ComparisonOperatorExpression)expression, parameter);
                case ExpressionType.In:
                    return VisitIn((InExpression)expression, parameter);
                case ExpressionType.LessThan:
                    return VisitComparisonOperator(Expression.LessThan, (ComparisonOperatorExpression)expression, parameter);
                case ExpressionType.LessThanOrEqual:
                    return VisitComparisonOperator(Expression.LessThanOrEqual, (ComparisonOperatorExpression)expression, parameter);
                case ExpressionType.Literal:
                    {
                        var literalExpression = (LiteralExpression)expression;
                        // The constant takes the runtime type of the literal value.
                        return Expression.Constant(literalExpression.Value);
                    }
                case ExpressionType.LogicalAnd:
                    return VisitLogical(Expression.And, (LogicalAndExpression)expression, parameter);
                case ExpressionType.LogicalOr:
                    return VisitLogical(Expression.Or, (LogicalOrExpression)expression, parameter);
                case ExpressionType.NotEquals:
                    return VisitComparisonOperator(Expression.NotEqual, (ComparisonOperatorExpression)expression, parameter);
                case ExpressionType.Not:
                    {
                        var notExpression = (NotExpression)expression;
                        return Expression.Not(Visit(notExpression.Operant, parameter));
                    }
                case ExpressionType.NotNull:
                    {
                        var isNotNullExpression = (IsNotNullExpression)expression;
                        return VisitIsNotNull(isNotNullExpression, parameter);
                    }
                case ExpressionType.Parameter:
                    {
                        // Every Parameter node maps to the single lambda parameter, wherever it
                        // appears in the tree.
                        return parameter;
                    }
                case ExpressionType.Multiply:
                    {
                        var mulExpression = (MultiplyExpression)expression;
                        return Expression.Multiply(Visit(mulExpression.Left, parameter), Visit(mulExpression.Right, parameter));
                    }
                case ExpressionType.Divide:
                    {
                        var divExpression = (DivideExpression)expression;
                        return Expression.Divide(Visit(divExpression.Left, parameter), Visit(divExpression.Right, parameter));
                    }
                case ExpressionType.Plus:
                    {
                        var plusExpression = (PlusExpression)expression;
                        return Expression.Add(Visit(plusExpression.Left, parameter), Visit(plusExpression.Right, parameter));
                    }
                case ExpressionType.Minus:
                    {
                        var minusExpression = (MinusExpression)expression;
                        return Expression.Subtract(Visit(minusExpression.Left, parameter), Visit(minusExpression.Right, parameter));
                    }
                case ExpressionType.Field:
                    {
                        return VisitField((FieldExpression)expression, parameter);
                    }
            }
            return null;
        }

        /// <summary>
        /// Compare returns a negative, zero or positive int, so the operator keeps its meaning
        /// against 0: for "a" &lt; "b", Compare is negative, and negative &lt; 0 is true. The empty
        /// type-argument array selects a non-generic overload that matches the operands' types.
        /// </summary>
        private static Expression CreateStringComparisonExpression(Func<Expression, Expression, Expression> createExpression, Expression lhs, Expression rhs)
        {
            // compare the integer result of string.Compare to zero
            Expression comparison = Expression.Call(typeof(string), "Compare", new Type[] { }, lhs, rhs);
            return createExpression(comparison, Expression.Constant(0));
        }

        /// <summary>
        /// DateTime.Compare also returns a sign-valued int: an earlier lhs gives a negative result,
        /// so LessThan against 0 holds.
        /// </summary>
        private static Expression CreateDateTimeComparisonExpression(Func<Expression, Expression, Expression> createExpression, Expression lhs, Expression rhs)
        {
            // compare the integer result of DateTime.Compare to zero
            Expression comparison = Expression.Call(typeof(DateTime), "Compare", new Type[] { },  lhs, rhs);
            return createExpression(comparison, Expression.Constant(0));
        }
    }
}
