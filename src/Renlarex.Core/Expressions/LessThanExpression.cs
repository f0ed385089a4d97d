/*
 * Represents a strict less-than comparison of two operands, with "<" as its operator text and Lt
 * as its XML element. Instances come either from the two-operand constructor or from ReadFrom,
 * which starts from null operands and lets ReadXml fill them. Clone copies both sides deeply and
 * keeps a null side null.
 */
using System.Xml;

namespace Renlarex.Core.Expressions
{
    public class LessThanExpression : ComparisonOperatorExpression, IRestrictionExpression
    {
        public static LessThanExpression ReadFrom(XmlReader reader)
        {
            var expression = new LessThanExpression();
            expression.ReadXml(reader);
            return expression;
        }

        public LessThanExpression() : base(null,null)
        {
        }
        public LessThanExpression(IExpression lhsExpression, IExpression rhsExpression)
            : base(lhsExpression, rhsExpression)
        {
        }

        public override string Operator
        {
            get
            {
                return "<";
            }
        }
        public override ExpressionType NodeType
        {
            get
            {
                return ExpressionType.LessThan;
            }
        }
        public override IExpression Clone()
        {
            return new LessThanExpression(Left == null ? null : Left.Clone(), Right == null ? null : Right.Clone());
        }
        public override void Accept(ExpressionVisitor visitor)
        {
            // When VisitLessThan returns false the node falls through to the comparison base
            // class's Accept, so a visitor can handle it here or through the shared comparison
            // hook.
            if (!visitor.VisitLessThan(this))
                base.Accept(visitor);
        }

        public override void WriteXml(XmlWriter writer)
        {
            writer.WriteStartElement("Lt");

                base.WriteXml(writer);
            
            writer.WriteEndElement();
        }
    }
}
