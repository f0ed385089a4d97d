namespace Renlarex.Core.Expressions
{
    /// <summary>
    /// Definiert einen Binärangen AST-Knoten-Typen.
    /// </summary>
    public abstract class BinaryOperatorExpression : BinaryExpression
    {
        #region construct
        /// <summary>
        /// Initialisiert eine neue <see cref="BinaryOperatorExpression"/>-Instanz.
        /// </summary>
        protected BinaryOperatorExpression()
        {
        }

        /// <summary>
        /// Initialisiert eine neue <see cref="BinaryOperatorExpression"/>-Instanz.
        /// </summary>
        /// <param name="lhsExpression">Der linke Ausdruck.</param>
        /// <param name="rhsExpression">Der rechte Ausdruck.</param>
        protected BinaryOperatorExpression(IExpression lhsExpression, IExpression rhsExpression) : base(lhsExpression, rhsExpression)
        {
        }
        #endregion

        /// <summary>
        /// Liefert den Operator des Binär-Ausdruck.
        /// </summary>
        public abstract string Operator { get; }

        #region Expression Members
        /// <summary>
        /// Akzeptiert einen Vistor für die Verarbeitung des AST.
        /// </summary>
        /// <param name="visitor">Ein entsprechender <see cref="ExpressionVisitor"/>-Typ.</param>
        public override void Accept(ExpressionVisitor visitor)
        {
            // Runs after more specific visits such as VisitEquals or VisitDivide return false, and
            // before VisitBinary.
            if (!visitor.VisitBinaryOperator(this))
                base.Accept(visitor);
        }
        #endregion
    }
}
