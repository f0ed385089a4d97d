/*
 * Membership test: a Test expression checked against an ordered list of argument expressions. It
 * serializes as an In element holding one Test wrapper followed by one Arg wrapper per argument,
 * and ReadElement unwraps each of these. In(f, a, b) therefore writes Test(f), Arg(a), Arg(b) and
 * reads back with the same argument order.
 */
namespace Renlarex.Core.Expressions
{
    using System.Collections.Generic;
    using System.Xml;
    using System.Xml.Serialization;

    public class InExpression : Expression, IRestrictionExpression
    {
        /// <summary>
        /// Created on first access to Arguments.
        /// </summary>
        private Expressions _arguments;
        private const string TestTag = "Test";
        private const string ArgumentsTag = "Arg";

        public InExpression()
        { 
        }

        /// <summary>
        /// A null array is skipped. The one-argument call InExpression(test) binds here with an
        /// empty array, and Clone relies on that.
        /// </summary>
        public InExpression(IExpression test, params IExpression[] arguments)
        {
            this.Test = test;
            if (arguments != null)
            {
                foreach (var tokenArgument in arguments)
                {
                    this.Arguments.Add(tokenArgument);
                }
            }
        }

        /// <summary>
        /// Same as the params form but copies from a list; a null list gives no arguments.
        /// </summary>
        public InExpression(IExpression test, List<IExpression> arguments)
        {
            this.Test = test;
            if (arguments != null)
            {
                foreach (var tokenArgument in arguments)
                {
                    this.Arguments.Add(tokenArgument);
                }
            }
        }
        public static InExpression ReadFrom(XmlReader reader)
        {
            var inExpression = new InExpression();
            inExpression.ReadXml(reader);
            return inExpression;
        }

        public IExpression Test { get; set; }

        public Expressions Arguments
        {
            get 
            {
                if (this._arguments == null)
                {
                    this._arguments = new Expressions();
                }
                return this._arguments;
            }
        }

        public override ExpressionType NodeType
        {
            get { return ExpressionType.In; }
        }

        public override IExpression Clone()
        {
            // Test is cloned only when non-null, then each argument is cloned in order. Arguments
            // must be non-null, because Clone is called on each one.
            var clone = new InExpression(this.Test == null ? null : this.Test.Clone());
            foreach (IExpression item in this.Arguments)
            {
                clone.Arguments.Add(item.Clone());
            }

            return clone;
        }

        public override void Accept(ExpressionVisitor visitor)
        {
            if (!visitor.VisitIn(this))
                base.Accept(visitor);
        }

        protected override bool ReadElement(XmlReader reader)
        {
            if (reader.Name == TestTag)
            {
                // Read moves from the wrapper to its content, and MoveToContent skips whitespace,
                // so the map is keyed by the wrapped element's name.
                if (reader.Read())
                {
                    reader.MoveToContent();
                    this.Test = ExpressionSerializationMap.ReadFrom(reader.Name, reader);
                    return true;
                }
            }
            else if (reader.Name == ArgumentsTag)
            {
                if (reader.Read())
                {
                    reader.MoveToContent();
                    // Each Arg wrapper adds one argument, so repeated Arg elements append in
                    // document order.
                    this.Arguments.Add(ExpressionSerializationMap.ReadFrom(reader.Name, reader));
                    return true;
                }
            }
            // Any other element name, or a wrapper with nothing after it, returns false.
            return false;
        }

        public override void WriteXml(XmlWriter writer)
        {
            writer.WriteStartElement("In");
            base.WriteXml(writer);
            writer.WriteEndElement();
        }

        /// <summary>
        /// Test must be set before writing, because its WriteXml is called through the cast. An
        /// empty Arguments list writes only the Test wrapper.
        /// </summary>
        protected override void WriteElements(XmlWriter writer)
        {
                writer.WriteStartElement(TestTag);
                ((IXmlSerializable)this.Test).WriteXml(writer);
                writer.WriteEndElement();

                foreach (var arg in this.Arguments)
                {
                    writer.WriteStartElement(ArgumentsTag);
                    ((IXmlSerializable)arg).WriteXml(writer);
                    writer.WriteEndElement();
                }
        }
    }
}
