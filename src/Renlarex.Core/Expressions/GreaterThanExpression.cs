/*
 * Greater-than comparison node. ComparisonOperatorExpression holds the Left and Right operands,
 * and this class supplies the ">" operator text, the GreaterThan node type, a Clone that copies
 * both operands, visitor dispatch and the Gt XML element name.
 */
namespace Renlarex.Core.Expressions
{
    using System.Xml;
    using System.Xml.Serialization;

    public class GreaterThanExpression : ComparisonOperatorExpression, IRestrictionExpression
    {
        /// <summary>
        /// Both operands start null; ReadFrom fills them through the inherited ReadXml.
        /// </summary>
        public GreaterThanExpression()
            :base(null, null)
        {
        }

        public static GreaterThanExpression ReadFrom(XmlReader reader)
        {
            var greaterThanExpression = new GreaterThanExpression();
            greaterThanExpression.ReadXml(reader);
            return greaterThanExpression;
        }

        public GreaterThanExpression(IExpression lhsExpression, IExpression rhsExpression):base(lhsExpression, rhsExpression)
        {
        }


        public override string Operator
        {
            get { return ">"; }
        }

        public override ExpressionType NodeType
        {
            get { return ExpressionType.GreaterThan; }
        }

        public override IExpression Clone()
        {
            // Each operand is cloned on its own, and a null operand stays null.
            return new GreaterThanExpression(this.Left == null ? null : this.Left.Clone(), this.Right == null ? null : this.Right.Clone());
        }

        public override void Accept(ExpressionVisitor visitor)
        {
            // When VisitGreaterThan returns false, the node falls back to the base Accept; true
            // stops it there.
            if (!visitor.VisitGreaterThan(this))
                base.Accept(visitor);
        }

        public override void WriteXml(XmlWriter writer)
        {
            writer.WriteStartElement("Gt");
            base.WriteXml(writer);
            writer.WriteEndElement();
        }
    }
}
