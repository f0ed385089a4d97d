using System.Xml;

namespace Renlarex.Core.Expressions
{
    /// <summary>
    /// Equality restriction serialized as "Eq".
    /// </summary>
    public class EqualsExpression : ComparisonOperatorExpression, IRestrictionExpression
    {
        /// <summary>
        /// Erstellt einen neuen Knoten-Typ und liest ihn aus dem angegebenen <see cref="XmlReader"/> aus.
        /// </summary>
        /// <param name="reader">Der <see cref="XmlReader"/>.</param>
        /// <returns>Ein mit Werten initialisierter Knoten-Typ.</returns>
        public static EqualsExpression ReadFrom(XmlReader reader)
        {
            var node = new EqualsExpression();
            node.ReadXml(reader);
            return node;
        }

        #region construct
        /// <summary>
        /// Initialisiert eine neue <see cref="EqualsExpression"/>-Instanz.
        /// </summary>
        public EqualsExpression() : base(null, null)
        {
        }

        /// <summary>
        /// Initialisiert eine neue <see cref="EqualsExpression"/>-Instanz.
        /// </summary>
        /// <param name="lhsExpression">Der linke Ausdruck.</param>
        /// <param name="rhsExpression">Der rechte Ausdruck.</param>
        public EqualsExpression(IExpression lhsExpression, IExpression rhsExpression) : base(lhsExpression, rhsExpression)
        {
        }
        #endregion

        /// <summary>
        /// Liefert den Operator des Vergleich.
        /// </summary>
        public override string Operator => "=";

        #region Expression Members
        /// <summary>
        /// Liefert den Knoten-Typ.
        /// </summary>
        public override ExpressionType NodeType => ExpressionType.Equals;

        /// <summary>
        /// Erstellt eine exakte Kopie vom aufrufenden Ausdruck.
        /// </summary>
        /// <returns>Die erstellte Kopie als neue <see cref="IExpression"/>-Typ-Instanz.</returns>
        public override IExpression Clone()
        {
            // Deep copy, with each null operand kept as null.
            return new EqualsExpression(Left == null ? null : Left.Clone(), Right == null ? null : Right.Clone());
        }

        /// <summary>
        /// Akzeptiert einen Vistor für die Verarbeitung des AST.
        /// </summary>
        /// <param name="visitor">Ein entsprechender <see cref="ExpressionVisitor"/>-Typ.</param>
        public override void Accept(ExpressionVisitor visitor)
        {
            // Handled as an equality first, then falls back to comparison, then to binary
            // operator.
            if (!visitor.VisitEquals(this))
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
            // "Eq" must match EqualTag in ExpressionSerializationMap.
            writer.WriteStartElement("Eq");
            base.WriteXml(writer);
            writer.WriteEndElement();
        }
        #endregion
    }
}
