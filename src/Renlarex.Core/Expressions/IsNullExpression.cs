/*
 * Represents an is-null test on one operand, written as an IsNull element around the operand's
 * XML. ReadFrom relies on the parameterless constructor leaving the operand null so that ReadXml
 * can set it from the child element.
 */
using System.Xml;

namespace Renlarex.Core.Expressions
{
    public class IsNullExpression : UnaryOperatorExpression, IRestrictionExpression
    {
        public static IsNullExpression ReadFrom(XmlReader reader)
        {
            var expression = new IsNullExpression();
            expression.ReadXml(reader);
            return expression;
        }

        public IsNullExpression() : base(null)
        {
        }
        public IsNullExpression(IExpression fieldExpression) : base(fieldExpression)
        {
        }

        public override ExpressionType NodeType
        {
            get
            {
                return ExpressionType.Null;
            }
        }

        public override IExpression Clone()
        {
            return new IsNullExpression(Operant == null ? null : Operant.Clone());
        }

        public override void Accept(ExpressionVisitor visitor)
        {
            // Returning true from VisitIsNull ends the visit here; false passes the node on to
            // UnaryOperatorExpression.Accept and its VisitUnaryOperator call.
            if (!visitor.VisitIsNull(this))
                base.Accept(visitor);
        }

        public override void WriteXml(XmlWriter writer)
        {
            writer.WriteStartElement("IsNull");

                base.WriteXml(writer);
            
            writer.WriteEndElement();
        }
    }
}
