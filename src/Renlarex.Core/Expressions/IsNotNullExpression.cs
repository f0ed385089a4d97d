/*
 * Represents a not-null test on one operand, written as an IsNotNull element around whatever the
 * base WriteXml emits. ReadFrom builds an empty node with the parameterless constructor and lets
 * ReadXml fill the operand. Accept offers the node to VisitIsNotNull first and falls back to the
 * unary base handling only when that returns false.
 */
using System.Xml;

namespace Renlarex.Core.Expressions
{
    public class IsNotNullExpression : UnaryOperatorExpression, IRestrictionExpression
    {
        public static IsNotNullExpression ReadFrom(XmlReader reader)
        {
            var expression = new IsNotNullExpression();
            expression.ReadXml(reader);
            return expression;
        }

        public IsNotNullExpression() : base(null)
        {
        }
        public IsNotNullExpression(IExpression fieldExpression) : base(fieldExpression)
        {
        }

        public override ExpressionType NodeType
        {
            get
            {
                return ExpressionType.NotNull;
            }
        }

        public override IExpression Clone()
        {
            // Deep copy: the operand is cloned too, and a missing operand stays null, so the copy
            // shares no subtree with this node.
            return new IsNotNullExpression(Operant == null ? null : Operant.Clone());
        }

        public override void Accept(ExpressionVisitor visitor)
        {
            if (!visitor.VisitIsNotNull(this))
                base.Accept(visitor);
        }

        public override void WriteXml(XmlWriter writer)
        {
            writer.WriteStartElement("IsNotNull");

                base.WriteXml(writer);

            writer.WriteEndElement();
        }
    }
}
