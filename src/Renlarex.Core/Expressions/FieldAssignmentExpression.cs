/*
 * Pairs a field with an expression to assign to it. The pair round-trips through XML as a Set
 * element that holds the field, followed by a value wrapper around the assigned expression.
 */
namespace Renlarex.Core.Expressions
{
    using System.Xml;
    using System.Xml.Serialization;

    public class FieldAssignmentExpression : Expression, IRestrictionExpression
    {
        /// <summary>
        /// Element name of the wrapper around the assigned expression. Reading and writing both use
        /// this constant, so the two stay in step.
        /// </summary>
        private const string ValueTag = "value";

        public FieldAssignmentExpression()
        {
        }

        public override ExpressionType NodeType => ExpressionType.FieldAssignment;


        public FieldAssignmentExpression(FieldExpression field, IExpression value)
        {
            this.Field = field;
            this.Value = value;
        }

        public static FieldAssignmentExpression ReadFrom(XmlReader reader)
        {
            var fieldAssignmentExpression = new FieldAssignmentExpression();
            fieldAssignmentExpression.ReadXml(reader);
            return fieldAssignmentExpression;
        }

        public FieldExpression Field { get; set; }

        public IExpression Value { get; set; }
        public override IExpression Clone()
        {
            // Deep copy: both parts are cloned, and a null part stays null.
            return new FieldAssignmentExpression(this.Field == null ? null : (FieldExpression)this.Field.Clone(), this.Value == null ? null : this.Value.Clone());
        }

        protected override bool ReadElement(XmlReader reader)
        {
            if (reader.Name == "Field")
            { this.Field = FieldExpression.ReadFrom(reader); return true; }
            else if (reader.Name == ValueTag)
            {
                // Read steps from the value wrapper onto its child, and MoveToContent skips
                // whitespace, so the serialization map is keyed by the inner element's name, such
                // as Field or Fct.
                if (reader.Read())
                {
                    reader.MoveToContent();
                    this.Value = ExpressionSerializationMap.ReadFrom(reader.Name, reader);
                    return true;
                }
            }
            // An unrecognized element, or a value wrapper with nothing after it, returns false.
            return false;
        }

        public override void WriteXml(XmlWriter writer)
        {
            writer.WriteStartElement("Set");
            base.WriteXml(writer);
            writer.WriteEndElement();
        }

        /// <summary>
        /// Field and Value must both be set before writing, because WriteXml is called on each
        /// through the cast and a null part throws.
        /// </summary>
        protected override void WriteElements(XmlWriter writer)
        {
            ((IXmlSerializable)this.Field).WriteXml(writer);
            writer.WriteStartElement(ValueTag);
            ((IXmlSerializable)this.Value).WriteXml(writer);
            writer.WriteEndElement();
        }
    }
}
