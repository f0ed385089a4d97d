using System.Xml;
using System.Xml.Schema;
using System.Xml.Serialization;

namespace Renlarex.Core.Expressions
{
    /// <summary>
    /// Definiert einen Binärangen AST-Knoten-Typen.
    /// </summary>
    public abstract class BinaryExpression : Expression
    {
        /// <summary>
        /// Wrapper element names for the two operands; subclasses that read or write them must use
        /// the same tags.
        /// </summary>
        private const string LeftTag = "Lhs";
        private const string RightTag = "Rhs";

        #region construct
        /// <summary>
        /// Initialisiert eine neue <see cref="BinaryExpression"/>-Instanz.
        /// </summary>
        protected BinaryExpression()
        {
        }

        /// <summary>
        /// Initialisiert eine neue <see cref="BinaryExpression"/>-Instanz.
        /// </summary>
        /// <param name="lhsExpression">Der linke Ausdruck.</param>
        /// <param name="rhsExpression">Der rechte Ausdruck.</param>
        protected BinaryExpression(IExpression lhsExpression, IExpression rhsExpression)
        {
            // Either operand may be null; subclass Clone methods keep a null operand as null.
            Left = lhsExpression;
            Right = rhsExpression;
        }
        #endregion

        /// <summary>
        /// Liefert oder legt den linken Ausdruck fest.
        /// </summary>
        public IExpression Left { get; set; }

        /// <summary>
        /// Liefert oder legt den rechten Ausdruck fest.
        /// </summary>
        public IExpression Right { get; set; }

        #region Expression Members
        /// <summary>
        /// Akzeptiert einen Vistor für die Verarbeitung des AST.
        /// </summary>
        /// <param name="visitor">Ein entsprechender <see cref="ExpressionVisitor"/>-Typ.</param>
        public override void Accept(ExpressionVisitor visitor)
        {
            // Visitor chain: the most specific Visit method runs first, and each level falls
            // through to its base only when the visitor returns false.
            if (!visitor.VisitBinary(this))
                base.Accept(visitor);
        }
        #endregion

        #region XML-Serialization
        /// <summary>
        /// Liest die Daten des Elements ein.
        /// </summary>
        /// <param name="reader">Der <see cref="XmlReader"/>, der für das Einlesen verwendet werden soll.</param>
        protected override bool ReadElement(XmlReader reader)
        {
            // Einlesen der Ausdrücke.
            if (reader.Name == LeftTag && reader.Read())
            {
                // MoveToContent skips whitespace and comments, so reader.Name is the nested
                // expression's tag and not an empty text-node name.
                reader.MoveToContent();
                Left = ExpressionSerializationMap.ReadFrom(reader.Name, reader);
                return true;
            }

            if (reader.Name == RightTag && reader.Read())
            {
                reader.MoveToContent();
                Right = ExpressionSerializationMap.ReadFrom(reader.Name, reader);
                return true;
            }
            // Unknown child elements are left to the base loop in Expression.ReadXml, which moves
            // past them.
            return false;
        }

        /// <summary>
        /// Left is always written before Right; a null operand throws on the cast call.
        /// </summary>
        protected override void WriteElements(XmlWriter writer)
        {
            writer.WriteStartElement(LeftTag);
            ((IXmlSerializable)Left).WriteXml(writer);
            writer.WriteEndElement();

            writer.WriteStartElement(RightTag);
            ((IXmlSerializable)Right).WriteXml(writer);
            writer.WriteEndElement();
        }
        #endregion
    }
}
