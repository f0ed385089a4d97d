using System.Xml;

namespace Renlarex.Core.Expressions
{
    /// <summary>
    /// Arithmetic division node; the operator text "/" is exposed through Operator.
    /// </summary>
    public class DivideExpression : BinaryOperatorExpression, IEvaluationExpression
    {
        public static DivideExpression ReadFrom(XmlReader reader)
        {
            var node = new DivideExpression();
            node.ReadXml(reader);
            return node;
        }

        #region construct
        /// <summary>
        /// Both operands stay null until they are set or read from XML.
        /// </summary>
        public DivideExpression()
          : base(null, null)
        {
        }

        public DivideExpression(IExpression lhsExpression, IExpression rhsExpression) : base(lhsExpression, rhsExpression)
        {
        }
        #endregion

        /// <summary>
        /// Liefert den Operator des Vergleich.
        /// </summary>
        public override string Operator => "/";

        #region Expression Members
        /// <summary>
        /// Liefert den Knoten-Typ.
        /// </summary>
        public override ExpressionType NodeType => ExpressionType.Divide;

        /// <summary>
        /// Erstellt eine exakte Kopie vom aufrufenden Ausdruck.
        /// </summary>
        /// <returns>Die erstellte Kopie als neue <see cref="IExpression"/>-Typ-Instanz.</returns>
        public override IExpression Clone()
        {
            // Deep copy, with each null operand kept as null.
            return new DivideExpression(Left == null ? null : Left.Clone(), Right == null ? null : Right.Clone());
        }

        /// <summary>
        /// Akzeptiert einen Vistor für die Verarbeitung des AST.
        /// </summary>
        /// <param name="visitor">Ein entsprechender <see cref="ExpressionVisitor"/>-Typ.</param>
        public override void Accept(ExpressionVisitor visitor)
        {
            // Handled as a divide first, then as a binary operator, then as a binary expression.
            if (!visitor.VisitDivide(this))
                base.Accept(visitor);
        }
        #endregion

        #region IXmlSerializable Members
        /// <summary>
        /// Schreibt den Ausdruck in den angegebenen <see cref="XmlWriter"/> aus.
        /// </summary>
        /// <param name="writer">Der <see cref="XmlWriter"/>, der für das Ausschreiben verwendet werden soll.</param>
        public override void WriteXml(XmlWriter writer)
        {
            // The "Divide" element name must match DivideTag for round-tripping.
            writer.WriteStartElement("Divide");
            base.WriteXml(writer);
            writer.WriteEndElement();
        }
        #endregion
    }
}
