/*
 * Dispatches an expression node to a virtual method for its node type, which subclasses override.
 * Visit reads NodeType, casts the node to the matching concrete class and calls the typed method.
 * Node classes such as FieldExpression call their typed method from Accept and fall back to their
 * base Accept when it returns false. Every method here returns false, so an unmodified visitor
 * reports that nothing was handled; a subclass returns true from an override to mark a node as
 * handled.
 */
namespace Renlarex.Core.Expressions
{
    /// <summary>
    /// Holds no fields, so any state a traversal needs must live in a subclass.
    /// </summary>
    public class ExpressionVisitor
    {
        public ExpressionVisitor()
        {
        }

        /// <summary>
        /// Each cast relies on NodeType agreeing with the runtime class, so a node whose NodeType
        /// names a different class throws InvalidCastException. A null expression throws as soon as
        /// NodeType is read.
        /// </summary>
        public virtual bool Visit(IExpression expression)
        {
            switch (expression.NodeType)
            {
                // Cases match on NodeType only, so a subclass of a node class that keeps the
                // parent's NodeType lands in the parent's typed method.
                case ExpressionType.Between: return this.VisitBetween((BetweenExpression)expression);
                case ExpressionType.Case: return this.VisitCase((CaseExpression)expression);
                case ExpressionType.Divide: return this.VisitDivide((DivideExpression)expression);
                case ExpressionType.Equals: return this.VisitEquals((EqualsExpression)expression);
                case ExpressionType.Field: return this.VisitField((FieldExpression)expression);
                case ExpressionType.Function: return this.VisitFunction((FunctionExpression)expression);
                case ExpressionType.GreaterThan: return this.VisitGreaterThan((GreaterThanExpression)expression);
                case ExpressionType.GreaterThanOrEqual: return this.VisitGreaterThanOrEqual((GreaterThanOrEqualExpression)expression);
                case ExpressionType.LessThan: return this.VisitLessThan((LessThanExpression)expression);
                case ExpressionType.LessThanOrEqual: return this.VisitLessThanOrEqual((LessThanOrEqualExpression)expression);
                case ExpressionType.Like: return this.VisitLike((LikeExpression)expression);
                case ExpressionType.Literal: return this.VisitLiteral((LiteralExpression)expression);
                case ExpressionType.LogicalAnd: return this.VisitLogicalAnd((LogicalAndExpression)expression);
                case ExpressionType.LogicalOr: return this.VisitLogicalOr((LogicalOrExpression)expression);
                case ExpressionType.Minus: return this.VisitMinus((MinusExpression)expression);
                case ExpressionType.Multiply: return this.VisitMultiply((MultiplyExpression)expression);
                case ExpressionType.NotEquals: return this.VisitNotEquals((NotEqualsExpression)expression);
                case ExpressionType.Not: return this.VisitNot((NotExpression)expression);
                // The Null and NotNull members route to VisitIsNull and VisitIsNotNull, whose
                // names differ from the enum member names.
                case ExpressionType.NotNull: return this.VisitIsNotNull((IsNotNullExpression)expression);
                case ExpressionType.Null: return this.VisitIsNull((IsNullExpression)expression);
                case ExpressionType.Parantheses: return this.VisitParantheses((ParanthesesExpression)expression);
                case ExpressionType.Plus: return this.VisitPlus((PlusExpression)expression);
                case ExpressionType.Order: return this.VisitOrder((OrderExpression)expression);
                case ExpressionType.FieldAssignment: return this.VisitFieldAssignment((FieldAssignmentExpression)expression);
                case ExpressionType.In: return this.VisitIn((InExpression)expression);
                case ExpressionType.Parameter: return this.VisitParameter((ParameterExpression)expression);
            }
            // A NodeType with no case here returns false, the same result as a typed method that
            // was not overridden.
            return false;
        }

        /// <summary>
        /// Visit's switch never calls VisitBinary or the four category hooks that follow it. They
        /// are reached only when something calls them directly, and they return false unless
        /// overridden.
        /// </summary>
        public virtual bool VisitBinary(BinaryExpression expression)
        {
            return false;
        }

        public virtual bool VisitComparisonOperator(ComparisonOperatorExpression expression)
        {
            return false;
        }

        public virtual bool VisitBinaryOperator(BinaryOperatorExpression expression)
        {
            return false;
        }

        public virtual bool VisitUnaryOperator(UnaryOperatorExpression expression)
        {
            return false;
        }

        public virtual bool VisitLogical(LogicalOperatorExpression expression)
        {
            return false;
        }

        /// <summary>
        /// Every typed method below defaults to false, meaning not handled. In the Accept methods
        /// of the node classes, false lets the node continue into its base Accept.
        /// </summary>
        public virtual bool VisitBetween(BetweenExpression expression)
        {
            return false;
        }

        public virtual bool VisitCase(CaseExpression expression)
        {
            return false;
        }

        public virtual bool VisitEquals(EqualsExpression expression)
        {
            return false;
        }

        public virtual bool VisitField(FieldExpression expression)
        {
            return false;
        }

        public virtual bool VisitFieldAssignment(FieldAssignmentExpression expression)
        {
            return false;
        }

        public virtual bool VisitFunction(FunctionExpression expression)
        {
            return false;
        }

        public virtual bool VisitGreaterThan(GreaterThanExpression expression)
        {
            return false;
        }

        public virtual bool VisitGreaterThanOrEqual(GreaterThanOrEqualExpression expression)
        {
            return false;
        }

        public virtual bool VisitIn(InExpression expression)
        {
            return false;
        }

        public virtual bool VisitLessThan(LessThanExpression expression)
        {
            return false;
        }

        public virtual bool VisitLessThanOrEqual(LessThanOrEqualExpression expression)
        {
            return false;
        }

        public virtual bool VisitLiteral(LiteralExpression expression)
        {
            return false;
        }

        public virtual bool VisitLogicalAnd(LogicalAndExpression expression)
        {
            return false;
        }

        public virtual bool VisitLogicalOr(LogicalOrExpression expression)
        {
            return false;
        }

        public virtual bool VisitNotEquals(NotEqualsExpression expression)
        {
            return false;
        }

        public virtual bool VisitNot(NotExpression expression)
        {
            return false;
        }

        public virtual bool VisitOrder(OrderExpression expression)
        {
            return false;
        }

        public virtual bool VisitIsNotNull(IsNotNullExpression expression)
        {
            return false;
        }

        public virtual bool VisitIsNull(IsNullExpression expression)
        {
            return false;
        }

        public virtual bool VisitParantheses(ParanthesesExpression expression)
        {
            return false;
        }

        public virtual bool VisitParameter(ParameterExpression expression)
        {
            return false;
        }

        public virtual bool VisitLike(LikeExpression expression)
        {
            return false;
        }

        public virtual bool VisitPlus(PlusExpression expression)
        {
            return false;
        }

        public virtual bool VisitMinus(MinusExpression expression)
        {
            return false;
        }

        public virtual bool VisitDivide(DivideExpression expression)
        {
            return false;
        }
        public virtual bool VisitMultiply(MultiplyExpression expression)
        {
            return false;
        }
    }
}
