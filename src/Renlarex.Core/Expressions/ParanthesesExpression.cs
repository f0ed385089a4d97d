/*
 * Represents explicit grouping around one operand, serialized as a P element containing that
 * operand. It adds only the node type, a deep Clone and the VisitParantheses hook, which falls
 * back to the unary base handling when it returns false.
 */
using System.Xml;

namespace Renlarex.Core.Expressions
{
    public class ParanthesesExpression : UnaryOperatorExpression, IRestrictionExpression
    {
        public static ParanthesesExpression ReadFrom(XmlReader reader)
        {
            var expression = new ParanthesesExpression();
            expression.ReadXml(reader);
            return expression;
        }

        public ParanthesesExpression() : base(null)
        {
        }
        public ParanthesesExpression(IExpression operant) : base(operant)
        {
        }

        public override ExpressionType NodeType
        {
            get
            {
                return ExpressionType.Parantheses;
            }
        }
        public override IExpression Clone()
        {
            // The grouped operand is cloned so the copy shares no subtree with the original.
            return new ParanthesesExpression(Operant == null ? null : Operant.Clone());
        }
        public override void Accept(ExpressionVisitor visitor)
        {
			if (!visitor.VisitParantheses(this)) 
				base.Accept(visitor);
		}

        public override void WriteXml(XmlWriter writer)
        {
            writer.WriteStartElement("P");

                base.WriteXml(writer);
            
            writer.WriteEndElement();
        }
	}
}
