/*
 * Represents the product of two operands, using "*" as operator text and Multiply as its element
 * name. Like the other binary arithmetic nodes it is built either directly from two operands or
 * empty by ReadFrom and then filled by ReadXml.
 */
using System.Xml;

namespace Renlarex.Core.Expressions
{
    public class MultiplyExpression : BinaryOperatorExpression, IEvaluationExpression
    {
        public static MultiplyExpression ReadFrom(XmlReader reader)
        {
            var expression = new MultiplyExpression();
            expression.ReadXml(reader);
            return expression;
        }

        public MultiplyExpression() : base(null, null)
        {
        }
        public MultiplyExpression(IExpression lhsExpression, IExpression rhsExpression)
            : base(lhsExpression, rhsExpression)
        {
        }

        public override string Operator
        {
            get
            {
                return "*";
            }
        }

        public override ExpressionType NodeType
        {
            get
            {
                return ExpressionType.Multiply;
            }
        }
        public override IExpression Clone()
        {
            // Each side is cloned only when present, so a partly built node can still be copied.
            return new MultiplyExpression(Left == null ? null : Left.Clone(), Right == null ? null : Right.Clone());
        }
        public override void Accept(ExpressionVisitor visitor)
        {
            // A false result from VisitMultiply hands the node to BinaryOperatorExpression.Accept
            // for the shared binary handling.
            if (!visitor.VisitMultiply(this))
                base.Accept(visitor);
        }

        public override void WriteXml(XmlWriter writer)
        {
            writer.WriteStartElement("Multiply");

                base.WriteXml(writer);
            
            writer.WriteEndElement();
        }
    }
}
