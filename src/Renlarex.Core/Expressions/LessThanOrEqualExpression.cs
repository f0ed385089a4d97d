/*
 * Represents a less-than-or-equal comparison between a left and a right operand, written to XML as
 * an Le element and rendered with the "<=" operator. It follows the other comparison nodes: a
 * parameterless constructor for ReadFrom, a deep Clone and a visitor hook that defers to the base
 * class on false.
 */
using System.Xml;

namespace Renlarex.Core.Expressions
{
    public class LessThanOrEqualExpression : ComparisonOperatorExpression, IRestrictionExpression
    {
        public static LessThanOrEqualExpression ReadFrom(XmlReader reader)
        {
            var expression = new LessThanOrEqualExpression();
            expression.ReadXml(reader);
            return expression;
        }

        public LessThanOrEqualExpression() : base(null, null)
        {
        }
        public LessThanOrEqualExpression(IExpression lhsExpression, IExpression rhsExpression)
            : base(lhsExpression, rhsExpression)
        {
        }

        public override string Operator
        {
            get
            {
                return "<=";
            }
        }
		public override ExpressionType NodeType
		{
            get
            {
                return ExpressionType.LessThanOrEqual;
            }
		}
        public override IExpression Clone()
        {
            return new LessThanOrEqualExpression(Left == null ? null : Left.Clone(), Right == null ? null : Right.Clone());
        }
        public override void Accept(ExpressionVisitor visitor)
        {
			if (!visitor.VisitLessThanOrEqual(this))
				base.Accept(visitor);
		}
		
        
        public override void WriteXml(XmlWriter writer)
        {
            // Only this element name tells the node apart from the strict comparison, which writes
            // Lt; the base WriteXml output is nested inside it.
            writer.WriteStartElement("Le");

                base.WriteXml(writer);
            
            writer.WriteEndElement();
        }
    }
}
