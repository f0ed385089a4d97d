/*
 * Greater-than-or-equal comparison node built on ComparisonOperatorExpression. It supplies the
 * ">=" operator text, its node type, a Clone that copies both operands, visitor dispatch through
 * VisitGreaterThanOrEqual and the Ge XML element name. The parameterless constructor leaves both
 * operands null for ReadFrom to fill through the inherited ReadXml.
 */
namespace Renlarex.Core.Expressions
{
    using System.Xml;
    using System.Xml.Serialization;

    public class GreaterThanOrEqualExpression : ComparisonOperatorExpression, IRestrictionExpression
    {
        public static GreaterThanOrEqualExpression ReadFrom(XmlReader reader)
        {
            var greaterThanOrEqualExpression = new GreaterThanOrEqualExpression();
            greaterThanOrEqualExpression.ReadXml(reader);
            return greaterThanOrEqualExpression;
        }

        public GreaterThanOrEqualExpression()
            :base(null, null)
        {
        }

        public GreaterThanOrEqualExpression(IExpression lhsExpression, IExpression rhsExpression)
            : base(lhsExpression, rhsExpression)

        {}


        public override string Operator
        {
            get { return ">="; }
        }

        public override ExpressionType NodeType
        {
            get { return ExpressionType.GreaterThanOrEqual; }
        }

        public override IExpression Clone()
        {
            // Each operand is cloned on its own, and a null operand stays null.
            return new GreaterThanOrEqualExpression(this.Left == null ? null : this.Left.Clone(), this.Right == null ? null : this.Right.Clone());
        }

        public override void Accept(ExpressionVisitor visitor)
        {
            // A true result from the visitor keeps the base Accept from running.
            if (!visitor.VisitGreaterThanOrEqual(this))
               base.Accept(visitor);
        }

        public override void WriteXml(XmlWriter writer)
        {
            writer.WriteStartElement("Ge");
            base.WriteXml(writer);
            writer.WriteEndElement();
        }
    }
}
