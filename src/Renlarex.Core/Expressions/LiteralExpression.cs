/*
 * Represents a constant value together with its runtime type, written as a Literal element whose
 * Value and Type attributes hold the value as text and the type's name. Attributes may arrive in
 * either order, so reading keeps the raw value and the type separately and converts the value only
 * after both are seen, using ExpressionSerializationHelper in both directions.
 */
using System;
using System.Xml;

namespace Renlarex.Core.Expressions
{
    public class LiteralExpression : Expression , IRestrictionExpression
    {
        protected const string ValueAttributeName = "Value";
        protected const string TypeAttributeName = "Type";

        /// <summary>
        /// Set once the Value and Type attributes have been read; ResolveValueType waits for both.
        /// </summary>
        private bool _valueReaded = false;
        private bool _typeReaded = false;
        
        public static LiteralExpression ReadFrom(XmlReader reader)
        {
            var expression = new LiteralExpression();
            expression.ReadXml(reader);
            return expression;
        }

        public LiteralExpression()
        {
        }
        public LiteralExpression(object value)
            : this(value, false)
        {
        }
        public LiteralExpression(object value, bool allowEmpty)
        {
            Value = value;
            AllowEmpty = allowEmpty;
            // A null value has no runtime type to take, so ValueType falls back to typeof(object).
            if (value == null)
                ValueType = typeof(object);
            else
                ValueType = value.GetType();
        }

        public object Value { get; set; }
        public bool AllowEmpty { get; set; }
        public Type ValueType { get; set; }

        public override ExpressionType NodeType
        {
            get
            {
                return ExpressionType.Literal;
            }
        }
        public override IExpression Clone()
        {
            // Value is passed by reference and ValueType is derived again from it, so a literal
            // whose Value is null clones with typeof(object) as its type.
            return new LiteralExpression(Value, AllowEmpty);
        }
        public override void Accept(ExpressionVisitor visitor)
        {
			if (!visitor.VisitLiteral(this))
				base.Accept(visitor);
		}

        public override void WriteXml(XmlWriter writer)
        {
            writer.WriteStartElement("Literal");

                base.WriteXml(writer);

            writer.WriteEndElement();
        }

        protected override void WriteAttributes(XmlWriter writer)
        {
            writer.WriteAttributeString(ValueAttributeName, ExpressionSerializationHelper.LiteralValueToString(Value, ValueType));
            // Type.ToString yields the namespace-qualified name, such as System.Int32, which
            // Type.GetType in ReadAttribute turns back into a type.
            writer.WriteAttributeString(TypeAttributeName, ValueType.ToString());
        }

        protected override bool ReadAttribute(XmlReader reader)
        {
            if (reader.Name == ValueAttributeName)
            {
                Value = reader.ReadContentAsObject();
                _valueReaded = true;
                ResolveValueType();
                return true;
            }


            if (reader.Name == TypeAttributeName)
            {
                ValueType = Type.GetType(reader.ReadContentAsString());
                _typeReaded = true;
                ResolveValueType();
                return true;
            }

            return false;
        }

        private void ResolveValueType()
        {
            if (!_valueReaded || !_typeReaded)
                return;

            // For Value="42" and Type="System.Int32" in either order, the first attribute only
            // sets its flag and the second triggers this conversion of "42" to the target type.
            Value = ExpressionSerializationHelper.StringToLiteralValue(Value.ToString(), ValueType);
        }
    }
}
