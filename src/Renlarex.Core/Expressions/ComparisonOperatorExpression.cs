namespace Renlarex.Core.Expressions
{
    /// <summary>
    /// Intermediate level so a visitor can handle every comparison through one method.
    /// </summary>
    public abstract class ComparisonOperatorExpression : BinaryOperatorExpression
    {
        #region construct
        /// <summary>
        /// Initialisiert eine neue <see cref="ComparisonOperatorExpression"/>-Instanz.
        /// </summary>
        protected ComparisonOperatorExpression()
        {
        }

        /// <summary>
        /// Initialisiert eine neue <see cref="ComparisonOperatorExpression"/>-Instanz.
        /// </summary>
        /// <param name="lhsExpression">Der linke Ausdruck.</param>
        /// <param name="rhsExpression">Der rechte Ausdruck.</param>
        protected ComparisonOperatorExpression(IExpression lhsExpression, IExpression rhsExpression) : base(lhsExpression, rhsExpression)
        {
        }
        #endregion

        #region Expression Members
        /// <summary>
        /// Akzeptiert einen Vistor für die Verarbeitung des AST.
        /// </summary>
        /// <param name="visitor">Ein entsprechender <see cref="ExpressionVisitor"/>-Typ.</param>
        public override void Accept(ExpressionVisitor visitor)
        {
            // Falls through to VisitBinaryOperator when the visitor returns false.
            if (!visitor.VisitComparisonOperator(this))
                base.Accept(visitor);
        }
        #endregion
    }
}
