/*
 * Base for nodes with a single operand, which it writes through WriteElements and reads from a
 * child element by name through ExpressionSerializationMap.
 */
using System.Xml;

namespace Renlarex.Core.Expressions
{
    public abstract class UnaryOperatorExpression : Expression
    {
        protected UnaryOperatorExpression()
        {
        }
        protected UnaryOperatorExpression(IExpression operant)
        {
            Operant = operant;
        }

        public IExpression Operant { get; set; }

        public override void Accept(ExpressionVisitor visitor)
        {
            if (!visitor.VisitUnaryOperator(this))
                base.Accept(visitor);
        }

        protected override void WriteElements(XmlWriter writer)
        {
            ((System.Xml.Serialization.IXmlSerializable)Operant).WriteXml(writer);
        }

        protected override bool ReadElement(XmlReader reader)
        {
            // Every child element is taken as the operand, so a later child replaces an earlier
            // one.
            Operant = ExpressionSerializationMap.ReadFrom(reader.Name, reader);
            return true;
        }
    }
}
