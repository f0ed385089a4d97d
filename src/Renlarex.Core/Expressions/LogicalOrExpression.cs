/*
 * Represents a disjunction of child restrictions, rendered with the OR operator and serialized as
 * an Or element around them. It differs from LogicalAndExpression only in operator text, element
 * name, node type and visitor hook, which is why RestrictionCriteria can use either as its root.
 */
using System.Xml;

namespace Renlarex.Core.Expressions
{
    public class LogicalOrExpression : LogicalOperatorExpression
    {
        public static LogicalOrExpression ReadFrom(XmlReader reader)
        {
            var expression = new LogicalOrExpression();
            expression.ReadXml(reader);
            return expression;
        }

        public LogicalOrExpression() : base()
        {
        }
        public LogicalOrExpression(params IExpression[] expressions)
            : base(expressions)
        {
        }
        public override string Operator
        {
            get
            {
                return "OR";
            }
        }
        /// <summary>
        /// Returns the same instance after appending, typed as LogicalOrExpression so calls can be
        /// chained.
        /// </summary>
        public LogicalOrExpression Add(IRestrictionExpression expression)
        {
            return base.Add(expression) as LogicalOrExpression;
        }

        public override ExpressionType NodeType
        {
            get
            {
                return ExpressionType.LogicalOr;
            }
        }
        public override IExpression Clone()
        {
            var len = new LogicalOrExpression();
            foreach (var expr in Children)
            {
                len.Children.Add(expr.Clone());
            }
            return len;
        }
        public override void Accept(ExpressionVisitor visitor)
        {
			// If VisitLogicalOr returns false, LogicalOperatorExpression.Accept offers the node to
			// VisitLogical next.
			if (!visitor.VisitLogicalOr(this)) 
				base.Accept(visitor);
		}

        public override void WriteXml(XmlWriter writer)
        {
            writer.WriteStartElement("Or");

                base.WriteXml(writer);
            
            writer.WriteEndElement();
        }
    }
}
