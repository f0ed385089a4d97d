/*
 * Represents a named function call with an optional alias and an ordered list of argument
 * expressions. It serializes as an Fct element with a Name attribute, an optional Alias attribute
 * and one child element per argument. Reading rebuilds the arguments in document order through
 * ExpressionSerializationMap, which matches the order WriteElements emits them, so argument
 * positions survive a round trip.
 */
namespace Renlarex.Core.Expressions
{
    using System.Xml;
    using System.Xml.Serialization;

    public class FunctionExpression : Expression , IRestrictionExpression
   {
        /// <summary>
        /// Created on first access to Arguments and null until then.
        /// </summary>
        private Expressions _arguments;
        private const string NameAttributeName = "Name";
        private const string AliasAttributeName = "Alias";

        private FunctionExpression() // For XML Serialization
        {    
        }

        /// <summary>
        /// Passes a null argument array, which the main constructor skips, giving a call with no
        /// arguments.
        /// </summary>
        public FunctionExpression(string name)
            : this(name, null, null)
        {
        }

        /// <summary>
        /// With params, a call like Concat(a, b) arrives as a two-element array, while an explicit
        /// null array is treated as no arguments. Arguments keep the order given.
        /// </summary>
        public FunctionExpression(string name, string alias, params IExpression[] arguments)
        {
            this.Name = name;
            this.Alias = alias;
            if (arguments != null)
            {
                foreach (var argument in arguments)
                {
                    this.Arguments.Add(argument);
                }
            }
            
        }

        public static FunctionExpression ReadFrom(XmlReader reader)
        {
            var functionExpression= new FunctionExpression();
            functionExpression.ReadXml(reader);
            return functionExpression;
        }


        public string Name { get; set; }

        public string Alias { get; set; }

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

        public FunctionExpression As(string alias)
        {
            this.Alias = alias;
            return this;
        }

        public override ExpressionType NodeType
        {
            get { return ExpressionType.Function; }
        }

        public override IExpression Clone()
        {
            // Built with an empty argument array, after which each argument is cloned in order.
            // Entries must be non-null, because Clone is called on each one.
            FunctionExpression clone = new FunctionExpression(this.Name, this.Alias);

            foreach (var item in this.Arguments)
            {
                clone.Arguments.Add(item.Clone());
            }

            return clone;
        }

        public override void Accept(ExpressionVisitor visitor)
        {
            if (!visitor.VisitFunction(this))
                base.Accept(visitor);
        }

        protected override bool ReadElement(XmlReader reader)
        {
                // Every child element is taken as an argument and resolved by its own element
                // name, and the method always reports it handled.
                this.Arguments.Add(ExpressionSerializationMap.ReadFrom(reader.Name, reader));
                return true;
        }

        protected override bool ReadAttribute(XmlReader reader)
        {
            if (reader.Name == NameAttributeName)
            {
                this.Name = reader.ReadContentAsString();
                return true;
            }

            if (reader.Name == AliasAttributeName)
            {
                this.Alias = reader.ReadContentAsString();
                return true;
            }

            return false;
        }

        public override void WriteXml(XmlWriter writer)
        {
            writer.WriteStartElement("Fct");
            base.WriteXml(writer);
            writer.WriteEndElement();
        }

        protected override void WriteElements(XmlWriter writer)
        {
            foreach (var arg in this.Arguments)
            {
                ((IXmlSerializable)arg).WriteXml(writer);
            }
        }

        protected override void WriteAttributes(XmlWriter writer)
        {
            // Name is always written, and Alias only when it is non-empty.
            writer.WriteAttributeString(NameAttributeName, this.Name);

            if(!string.IsNullOrEmpty(this.Alias))
            {
                writer.WriteAttributeString(AliasAttributeName, this.Alias);
            }
        }
    }
}
