/*
 * Represents the sum of a left and a right operand, with "+" as operator text and Plus as the XML
 * element. Construction, cloning and visiting follow the same shape as the other binary arithmetic
 * nodes.
 */
using System.Xml;

namespace Renlarex.Core.Expressions
{
    public class PlusExpression : BinaryOperatorExpression, IEvaluationExpression
    {
        public static PlusExpression ReadFrom(XmlReader reader)
        {
            var expression = new PlusExpression();
            expression.ReadXml(reader);
            return expression;
        }

        public PlusExpression() : base(null, null)
        {
        }
        public PlusExpression(IExpression lhsExpression, IExpression rhsExpression)
            : base(lhsExpression, rhsExpression)
        {
        }

        public override string Operator
        {
            get
            {
                return "+";
            }
        }
        public override ExpressionType NodeType
        {
            get
            {
                return ExpressionType.Plus;
            }
        }
        public override IExpression Clone()
        {
            // Each non-null side is cloned separately, so the copy can be changed without
            // affecting this tree.
            return new PlusExpression(Left == null ? null : Left.Clone(), Right == null ? null : Right.Clone());
        }
        public override void Accept(ExpressionVisitor visitor)
        {
            // When VisitPlus returns false, BinaryOperatorExpression.Accept gets the node next.
            if (!visitor.VisitPlus(this))
                base.Accept(visitor);
        }

        public override void WriteXml(XmlWriter writer)
        {
            writer.WriteStartElement("Plus");

                base.WriteXml(writer);
            
            writer.WriteEndElement();
        }
    }
}
