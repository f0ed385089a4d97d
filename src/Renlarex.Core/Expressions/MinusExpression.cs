/*
 * Represents subtracting the right operand from the left, with "-" as its operator text and Minus
 * as its XML element. ReadFrom fills both operands through ReadXml after the parameterless
 * constructor leaves them null, and Clone copies each non-null side deeply.
 */
using System.Xml;

namespace Renlarex.Core.Expressions
{
    public class MinusExpression : BinaryOperatorExpression, IEvaluationExpression
    {
        public static MinusExpression ReadFrom(XmlReader reader)
        {
            var expression = new MinusExpression();
            expression.ReadXml(reader);
            return expression;
        }

        public MinusExpression() : base(null, null)
        {
        }
        public MinusExpression(IExpression lhsExpression, IExpression rhsExpression)
            : base(lhsExpression, rhsExpression)
        {
        }

        public override string Operator
        {
            get
            {
                return "-";
            }
        }

        public override ExpressionType NodeType
        {
            get
            {
                return ExpressionType.Minus;
            }
        }
        public override IExpression Clone()
        {
            // Left and right keep their places in the copy, which matters here because subtraction
            // is not commutative.
            return new MinusExpression(Left == null ? null : Left.Clone(), Right == null ? null : Right.Clone());
        }
        public override void Accept(ExpressionVisitor visitor)
        {
            // A false result from VisitMinus hands the node to BinaryOperatorExpression.Accept.
            if (!visitor.VisitMinus(this))
                base.Accept(visitor);
        }

        public override void WriteXml(XmlWriter writer)
        {
            writer.WriteStartElement("Minus");

                base.WriteXml(writer);
            
            writer.WriteEndElement();
        }
    }
}
