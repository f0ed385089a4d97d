/*
 * Represents an inequality comparison of two operands, rendered with the "<>" operator and
 * serialized as an Ne element. Reading starts from null operands that ReadXml fills, and Clone
 * deep-copies whichever sides are set.
 */
using System.Xml;

namespace Renlarex.Core.Expressions
{
    public class NotEqualsExpression : ComparisonOperatorExpression, IRestrictionExpression
    {
        public static NotEqualsExpression ReadFrom(XmlReader reader)
        {
            var expression = new NotEqualsExpression();
            expression.ReadXml(reader);
            return expression;
        }

        public NotEqualsExpression() : base(null, null)
        {
        }
        public NotEqualsExpression(IExpression lhsExpression, IExpression rhsExpression)
            : base(lhsExpression, rhsExpression)
        {
        }
        public override string Operator
        {
            get
            {
                return "<>";
            }
        }
		public override ExpressionType NodeType
		{
			get
			{
				return ExpressionType.NotEquals;
			}
		}
		public override IExpression Clone()
		{
			return new NotEqualsExpression(Left == null ? null : Left.Clone(), Right == null ? null : Right.Clone());
		}
		public override void Accept(ExpressionVisitor visitor)
		{
			// VisitNotEquals decides whether the visit ends here; on false the comparison base
			// class's Accept runs next.
			if (!visitor.VisitNotEquals(this))
				base.Accept(visitor);
		}
		
        public override void WriteXml(XmlWriter writer)
        {
            writer.WriteStartElement("Ne");

                base.WriteXml(writer);
            
            writer.WriteEndElement();
        }
	}
}
