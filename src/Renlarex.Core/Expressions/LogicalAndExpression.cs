/*
 * Represents a conjunction of any number of child restrictions, with AND as its operator text and
 * an And element around the children in XML. Child storage, reading and writing come from
 * LogicalOperatorExpression; this class adds the node type, the visitor hook and a typed Add.
 */
using System.Xml;

namespace Renlarex.Core.Expressions
{
    public class LogicalAndExpression : LogicalOperatorExpression
    {
        public static LogicalAndExpression ReadFrom(XmlReader reader)
        {
            var expression = new LogicalAndExpression();
            expression.ReadXml(reader);
            return expression;
        }
        public LogicalAndExpression() : base()
        {
        }
        public LogicalAndExpression(params IExpression[] expressions)
            : base(expressions)
        {
        }

        public override string Operator
        {
            get
            {
                return "AND";
            }
        }
        /// <summary>
        /// Hides the base Add so that chained calls keep the LogicalAndExpression type; the cast
        /// cannot yield null because the base returns this instance.
        /// </summary>
        public LogicalAndExpression Add(IRestrictionExpression expression)
        {
            return base.Add(expression) as LogicalAndExpression;
        }

        public override ExpressionType NodeType
        {
            get
            {
                return ExpressionType.LogicalAnd;
            }
        }
        /// <summary>
        /// Each child is cloned in turn into a fresh node, so the copy keeps the children's order
        /// but shares none of them.
        /// </summary>
        public override IExpression Clone()
        {
            var len = new LogicalAndExpression();
            foreach (var expr in Children)
            {
                len.Children.Add(expr.Clone());
            }
            return len;
        }
        public override void Accept(ExpressionVisitor visitor)
        {
            if (!visitor.VisitLogicalAnd(this))
                base.Accept(visitor);
        }

        public override void WriteXml(XmlWriter writer)
        {
            writer.WriteStartElement("And");

                base.WriteXml(writer);
            
            writer.WriteEndElement();
        }
    }
}
