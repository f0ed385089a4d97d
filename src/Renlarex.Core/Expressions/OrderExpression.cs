/*
 * Represents one sort key, a field plus a direction flag, serialized as an Order element with a
 * desc attribute and a Field child; SortCriteria builds and reads lists of these. It has no Accept
 * override, so a visitor reaches it only through Expression.Accept.
 */
using System.Xml;

namespace Renlarex.Core.Expressions
{
    public class OrderExpression : Expression
    {
        private const string DescendingAttributeName = "desc";

        public static OrderExpression ReadFrom(XmlReader reader)
        {
            var expression = new OrderExpression();
            expression.ReadXml(reader);
            return expression;
        }

        public OrderExpression()
        {
        }

        /// <summary>
        /// Order keys carry their own node type even though no visitor hook is defined for them
        /// here.
        /// </summary>
        public override ExpressionType NodeType => ExpressionType.Order;

        public OrderExpression(FieldExpression field)
            : this(field, false)
        {
        }
        public OrderExpression(FieldExpression field, bool descending)
            : base()
        {
            Field = field;
            Descending = descending;
        }

        public FieldExpression Field { get; set; }
        public bool Descending { get; set; }

        public override IExpression Clone()
        {
            // The clone's field is a copy; Clone returns IExpression, so it is cast back to
            // FieldExpression.
            return new OrderExpression(Field == null ? null : (FieldExpression)Field.Clone(), Descending);
        }

        protected override bool ReadElement(XmlReader reader)
        {
            // Only a Field child is consumed; any other element returns false.
            if (reader.Name == "Field")
            {
                Field = FieldExpression.ReadFrom(reader);
                return true;
            }
            return false;
        }

        protected override bool ReadAttribute(XmlReader reader)
        {
            if (reader.Name == DescendingAttributeName)
            {
                // ReadContentAsBoolean accepts the xs:boolean forms true, false, 1 and 0, which
                // covers the true or false text XmlConvert writes.
                Descending = reader.ReadContentAsBoolean();
                return true;
            }
            return false;
        }
        protected override void WriteAttributes(XmlWriter writer)
        {
            writer.WriteAttributeString(DescendingAttributeName, System.Xml.XmlConvert.ToString(Descending));
        }
        public override void WriteXml(XmlWriter writer)
        {
            writer.WriteStartElement("Order");

                base.WriteXml(writer);

            writer.WriteEndElement();
        }
        /// <summary>
        /// Field must be set when writing, or the WriteXml call on the cast result throws.
        /// </summary>
        protected override void WriteElements(XmlWriter writer)
        {
            ((System.Xml.Serialization.IXmlSerializable)Field).WriteXml(writer);
        }
    }
}
