/*
 * Represents logical negation of a single operand, written as a Not element around the operand's
 * XML. The operand is whatever child element UnaryOperatorExpression reads, and Clone copies it
 * deeply or keeps it null.
 */
using System.Xml;

namespace Renlarex.Core.Expressions
{
    public class NotExpression : UnaryOperatorExpression, IRestrictionExpression
    {
        public static NotExpression ReadFrom(XmlReader reader)
        {
            var expression = new NotExpression();
            expression.ReadXml(reader);
            return expression;
        }

        public NotExpression() : base(null)
        {
        }
        public NotExpression(IExpression expression) : base(expression)
        {
        }

        public override ExpressionType NodeType
        {
            get
            {
                return ExpressionType.Not;
            }
        }
        public override IExpression Clone()
        {
            return new NotExpression(Operant == null ? null : Operant.Clone());
        }
        public override void Accept(ExpressionVisitor visitor)
        {
            // On false from VisitNot, visiting continues with VisitUnaryOperator in the base
            // class.
            if (!visitor.VisitNot(this))
                base.Accept(visitor);
        }

        public override void WriteXml(XmlWriter writer)
        {
            writer.WriteStartElement("Not");

                base.WriteXml(writer);
            
            writer.WriteEndElement();
        }
    }
}
