/*
 * Represents a named placeholder, written as a Param element whose Name attribute carries the
 * name. ReadFrom creates an unnamed instance and lets ReadAttribute set the name when the
 * attribute is present.
 */
using System.Xml;

namespace Renlarex.Core.Expressions
{
    public class ParameterExpression : Expression
    {
        private const string NameAttributeName = "Name";

        public static ParameterExpression ReadFrom(XmlReader reader)
        {
            var expression = new ParameterExpression();
            expression.ReadXml(reader);
            return expression;
        }

        public ParameterExpression()
        {
        }
        public ParameterExpression(string name)
        {
            Name = name;
        }

        public string Name { get; set; }

        public override ExpressionType NodeType
        {
            get
            {
                return ExpressionType.Parameter;
            }
        }

        public override IExpression Clone()
        {
            // Only the name is copied; there is no child expression to clone.
            return new ParameterExpression(Name);
        }
        public override void Accept(ExpressionVisitor visitor)
        {
            if (!visitor.VisitParameter(this))
                base.Accept(visitor);
        }

        public override void WriteXml(XmlWriter writer)
        {
            writer.WriteStartElement("Param");

                base.WriteXml(writer);

            writer.WriteEndElement();
        }

        protected override void WriteAttributes(XmlWriter writer)
        {
            // A null or empty name omits the attribute, so both read back as null: new
            // ParameterExpression("") written and read again gives Name == null.
            if (!string.IsNullOrEmpty(Name))
                writer.WriteAttributeString(NameAttributeName, Name);
        }

        protected override bool ReadAttribute(XmlReader reader)
        {
            if (reader.Name == NameAttributeName)
            {
                Name = reader.ReadContentAsString();
                return true;
            }
            return false;
        }
    }
}
