/*
 * Base for the AND and OR nodes, holding an ordered list of child expressions that is created on
 * first access. Every child element met while reading becomes a child, read by element name
 * through ExpressionSerializationMap, and writing emits each child's own XML in list order.
 */
using System.Xml;

namespace Renlarex.Core.Expressions
{
    public abstract class LogicalOperatorExpression : Expression, IRestrictionExpression
    {
        private Expressions _children;

        protected LogicalOperatorExpression() : base()
        {
        }
        protected LogicalOperatorExpression(params IExpression[] expressions)
        {
            // A null params array adds nothing, but null entries inside the array are added as
            // they are.
            if (expressions != null)
                foreach (var expr in expressions)
                    Children.Add(expr);
        }

        public LogicalOperatorExpression Add(IRestrictionExpression expression)
        {
            Children.Add(expression);
            return this;
        }

        public Expressions Children
        {
            get
            {
                if (_children == null)
                    _children = new Expressions();

                return _children;
            }
        }

        public abstract string Operator { get;}

        public override void Accept(ExpressionVisitor visitor)
        {
			if (!visitor.VisitLogical(this)) 
				base.Accept(visitor);
		}

        protected override bool ReadElement(XmlReader reader)
        {
            Children.Add(ExpressionSerializationMap.ReadFrom(reader.Name, reader));
            return true;
        }

        protected override void WriteElements(XmlWriter writer)
        {
            // Each child must derive from Expression, or the cast throws InvalidCastException.
            foreach (var expr in Children)
                ((Expression)expr).WriteXml(writer);
        }
    }
}
