/*
 * Represents a named column, optionally qualified by a resource and given an alias, or else a
 * literal given an alias. It is the starting point of a fluent API that builds comparisons,
 * pattern matches, null tests and assignments with this field on the left. Plain values passed to
 * those builders are wrapped in LiteralExpression, while parameter, field and literal arguments
 * are used as given. Serialization writes a Field element whose attributes carry Name, Resource
 * and Alias, and ReadAttribute reads the same three back.
 */
namespace Renlarex.Core.Expressions
{
    using System;
    using System.Xml;
    using System.Xml.Serialization;

    public class FieldExpression : Expression , IRestrictionExpression
    {
        private const string NameAttributeName = "Name";
        private const string ResouceAttributeName = "Resource";
        private const string AliasAttributeName = "Alias";

        /// <summary>
        /// Leaves every property null; ReadFrom and the empty-input branch of CreateWithResource
        /// start from this state.
        /// </summary>
        private FieldExpression() // Use for XMLSerializer
        {
        }

        private FieldExpression(string name, string resource, string alias, LiteralExpression literal)
        {
            this.Name = name;
            this.Resource = resource;
            this.Alias = alias;
            this.LiteralExpression = literal;
        }

        public FieldExpression(string name)
            : this(name, null, null, null)
        {
        }

        public FieldExpression(string name, string resource)
            : this(name, resource, null, null)
        {
        }

            public FieldExpression(string name, string resource, string alias)
                : this(name, resource, alias, null)
            {

            }

            /// <summary>
            /// Literal-backed form: Name and Resource stay null, and only the alias and the literal
            /// are set.
            /// </summary>
            public FieldExpression(LiteralExpression literal, string alias)
                : this(null, null, alias, literal)
            {

            }

        public static FieldExpression ReadFrom(XmlReader reader)
        {
            var fieldExpression = new FieldExpression();
            fieldExpression.ReadXml(reader);
            return fieldExpression;
        }


        public string Name { get; set; }

        public string Resource { get; set; }

        public string Alias { get; set; }

        public LiteralExpression LiteralExpression { get; set; }

        /// <summary>
        /// Splits on '.', so "Orders.Id" gives Resource "Orders" and Name "Id". Only the first two
        /// segments are used, so "a.b.c" gives Resource "a" and Name "b". Input with no dot becomes
        /// the Name. Null, empty or whitespace input returns a field with all properties null.
        /// </summary>
        public static FieldExpression CreateWithResource(string value)
        { 
            if (String.IsNullOrWhiteSpace(value))
            {
                return new FieldExpression();
            }     

            var values = value.Split('.');
            if (values.Length > 1)
            {
                    return new FieldExpression(values[1], values[0]); // Resource.Name combination
            }

            return new FieldExpression(value);
        }


        public override ExpressionType NodeType
        {
            get { return ExpressionType.Field; }
        }

        /// <summary>
        /// Copies Name, Resource, Alias and a clone of LiteralExpression, so a literal-backed field
        /// keeps its literal in the clone.
        /// </summary>
        public override IExpression Clone()
        {
            return new FieldExpression(this.Name, this.Resource, this.Alias, this.LiteralExpression == null ? null : (LiteralExpression)this.LiteralExpression.Clone());
        }

        public override void Accept(ExpressionVisitor visitor)
        {
            if (!visitor.VisitField(this))
                base.Accept(visitor);
        }

        /// <summary>
        /// From and As change this instance and return it, so every expression that already holds
        /// this field sees the new value.
        /// </summary>
        public FieldExpression From(string resource)
        {
            this.Resource = resource;
            return this;
        }

        public FieldExpression As(string alias)
        {
            this.Alias = alias;
            return this;
        }

        public BetweenExpression Between(object minValue, object maxValue)
        {
            // Both bounds are wrapped as literals even when an expression object is passed,
            // because the parameters are typed object.
            return new BetweenExpression(this, new LiteralExpression(minValue), new LiteralExpression(maxValue));
        }

        /// <summary>
        /// Overload resolution picks the typed Eq overloads for field, parameter and literal
        /// arguments. Any other value, including other expression types, lands here and is wrapped
        /// in a LiteralExpression.
        /// </summary>
        public EqualsExpression Eq(object value)
        {
            return Expression.Eq(this, new LiteralExpression(value));
        }

        public EqualsExpression Eq(FieldExpression value)
        {
            return Expression.Eq(this, value);
        }

        public EqualsExpression Eq(ParameterExpression value)
        {
            return Expression.Eq(this, value);
        }

        public EqualsExpression Eq(LiteralExpression value)
        {
            return Expression.Eq(this, value);
        }

        /// <summary>
        /// Ne, Gt, Lt and Le have no FieldExpression overload, so a field passed to them binds to
        /// the object overload and becomes the value of a LiteralExpression. Only Eq and Ge take a
        /// field directly.
        /// </summary>
        public NotEqualsExpression Ne(object value)
        {
            return new NotEqualsExpression(this, new LiteralExpression(value));
        }

        public NotEqualsExpression Ne(ParameterExpression value)
        {
            return new NotEqualsExpression(this, value);
        }


        public GreaterThanExpression Gt(object value)
        {
            return new GreaterThanExpression(this, new LiteralExpression(value));
        }

        public GreaterThanExpression Gt(ParameterExpression value)
        {
            return new GreaterThanExpression(this, value);
        }

        public GreaterThanOrEqualExpression Ge(object value)
        {
            return new GreaterThanOrEqualExpression(this, new LiteralExpression(value));
        }

        public GreaterThanOrEqualExpression Ge(ParameterExpression value)
        {
            return new GreaterThanOrEqualExpression(this, value);
        }

        public GreaterThanOrEqualExpression Ge(FieldExpression value)
        {
            return new GreaterThanOrEqualExpression(this, value);
        }

        public LessThanExpression Lt(object value)
        {
            return new LessThanExpression(this, new LiteralExpression(value));
        }

        public LessThanExpression Lt(ParameterExpression value)
        {
            return new LessThanExpression(this, value);
        }

        public LessThanOrEqualExpression Le(object value)
        {
            return new LessThanOrEqualExpression(this, new LiteralExpression(value));
        }

        public LessThanOrEqualExpression Le(ParameterExpression value)
        {
            return new LessThanOrEqualExpression(this, value);
        }

        public IsNullExpression IsNull()
        {
            return new IsNullExpression(this);
        }

        public IsNotNullExpression NotIsNull()
        {
            return new IsNotNullExpression(this);
        }

        /// <summary>
        /// The three pattern helpers differ only in match mode, and Contains uses
        /// LikeMatchmode.Any.
        /// </summary>
        public LikeExpression StartWith(string pattern)
        {
            return Expression.Like(this, pattern, LikeMatchmode.StartsWith);
        }

        public LikeExpression EndsWith(string pattern)
        {
            return Expression.Like(this, pattern, LikeMatchmode.EndsWith);
        }
        public LikeExpression Contains(string pattern)
        {
            return Expression.Like(this, pattern, LikeMatchmode.Any);
        }
        /// <summary>
        /// An IExpression argument binds to the more specific Assign(IExpression), and a
        /// ParameterExpression binds to its own overload, so neither is wrapped again; only other
        /// values become literals here.
        /// </summary>
        public FieldAssignmentExpression Assign(object value)
        {
            return new FieldAssignmentExpression(this, new LiteralExpression(value));
        }

        /// <summary>
        /// allowEmpty is handed unchanged to the LiteralExpression constructor.
        /// </summary>
        public FieldAssignmentExpression Assign(object value, bool allowEmpty)
        {
            return new FieldAssignmentExpression(this, new LiteralExpression(value, allowEmpty));
        }

        public FieldAssignmentExpression Assign(ParameterExpression parameterExpression)
        {
            return new FieldAssignmentExpression(this, parameterExpression);
        }

        public FieldAssignmentExpression Assign(IExpression expression)
        {
            return new FieldAssignmentExpression(this, expression);
        }

        /// <summary>
        /// Field is the element name that FieldAssignmentExpression.ReadElement checks for when
        /// reading a Set element.
        /// </summary>
        public override void WriteXml(XmlWriter writer)
        {
            writer.WriteStartElement("Field");
            base.WriteXml(writer);
            writer.WriteEndElement();
        }

        /// <summary>
        /// Name is always written. Resource and Alias are left out when null or empty, so on
        /// reading back they stay null rather than becoming empty strings.
        /// </summary>
        protected override void WriteAttributes(XmlWriter writer)
        {
            writer.WriteAttributeString(NameAttributeName, this.Name);
            if (!string.IsNullOrEmpty(this.Resource))
            {
                writer.WriteAttributeString(ResouceAttributeName, this.Resource);
            }

            if (!string.IsNullOrEmpty(this.Alias))
            {
                writer.WriteAttributeString(AliasAttributeName, this.Alias);
            }
        }

        /// <summary>
        /// Returns true for the three attribute names it reads and false for any other, leaving
        /// that attribute unread here.
        /// </summary>
        protected override bool ReadAttribute(XmlReader reader)
        {
            if (reader.Name == NameAttributeName)
            {
                this.Name = reader.ReadContentAsString();
                return true;
            }
            if (reader.Name == ResouceAttributeName)
            {
                this.Resource = reader.ReadContentAsString();
                return true;
            }
            if (reader.Name == AliasAttributeName)
            {
                this.Alias = reader.ReadContentAsString();
                return true;
            }
            return false;
        }
    }
}
