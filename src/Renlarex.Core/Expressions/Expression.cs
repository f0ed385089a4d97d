using System;
using System.Collections.Generic;
using System.Linq;
using System.Xml;
using System.Xml.Schema;
using System.Xml.Serialization;

namespace Renlarex.Core.Expressions
{
    /// <summary>
    /// Definiert die Basis für alle Ausdrücks-Typen.
    /// </summary>
    public abstract class Expression : IExpression
    {
        /// <summary>
        /// Liest einen Ausdruck vom angegebenen <see cref="XmlReader"/> ein.
        /// </summary>
        /// <param name="reader">Der <see cref="XmlReader"/> für die Daten.</param>
        /// <returns>Ein passender <see cref="IExpression"/>-Typ.</returns>
        public static Expression ReadFrom(XmlReader reader)
        {
            // einen Schritt weiter
            if (!reader.Read())
                return null;

            // Skips whitespace so reader.Name is the element tag; an unknown tag throws
            // KeyNotFoundException from the map.
            reader.MoveToContent();
            return ExpressionSerializationMap.ReadFrom(reader.Name, reader);
        }

        /// <summary>
        /// Every node must give a deep copy that shares no subtree with the original.
        /// </summary>
        public abstract IExpression Clone();

        #region helper
        /// <summary>
        /// Liefert einen neuen Ausdrucks-Knoten.
        /// </summary>
        /// <param name="name">Die Feldbezeichnung.</param>
        /// <returns>Ein passender Ausdruckstyp.</returns>
        public static FieldExpression Field(string name)
        {
            return new FieldExpression(name);
        }

        /// <summary>
        /// Liefert einen neuen Ausdrucks-Knoten.
        /// </summary>
        /// <param name="name">Die Feldbezeichnung.</param>
        /// <param name="resource">Die Datenquelle.</param>
        /// <returns>Ein passender Ausdruckstyp.</returns>
        public static FieldExpression Field(string name, string resource)
        {
            return new FieldExpression(name, resource);
        }

        /// <summary>
        /// Liefert einen neuen Ausdrucks-Knoten.
        /// </summary>
        /// <param name="name">Die Feldbezeichnung.</param>
        /// <param name="resource">Die Datenquelle/Tabelle.</param>
        /// <param name="alias">Der Tabellen-Alias.</param>
        /// <returns>Ein passender Ausdruckstyp.</returns>
        public static FieldExpression Field(string name, string resource, string alias)
        {
            return new FieldExpression(name, resource, alias);
        }

        /// <summary>
        /// Liefert einen neuen Ausdrucks-Knoten.
        /// </summary>
        /// <param name="value">Der Literalwert.</param>
        /// <param name="alias">Der Tabellen-Alias.</param>
        /// <returns>Ein passender Ausdruckstyp.</returns>
        public static FieldExpression Field(LiteralExpression value, string alias)
        {
            return new FieldExpression(value, alias);
        }

        /// <summary>
        /// Literal keeps the value; LiteralAllowEmpty passes true as a second argument to the
        /// LiteralExpression constructor.
        /// </summary>
        public static LiteralExpression Literal(object value)
        {
            return new LiteralExpression(value);
        }

        public static LiteralExpression LiteralAllowEmpty(object value)
        {
            return new LiteralExpression(value, true);
        }

        public static LogicalOrExpression Or()
        {
            return new LogicalOrExpression();
        }

        public static LogicalAndExpression And()
        {
            return new LogicalAndExpression();
        }

        public static NotExpression Not(IExpression expression)
        {
            return new NotExpression(expression);
        }

        public static EqualsExpression Eq(IExpression lhs, IExpression rhs)
        {
            return new EqualsExpression(lhs, rhs);
        }

        public static NotEqualsExpression Ne(IExpression lhs, IExpression rhs)
        {
            return new NotEqualsExpression(lhs, rhs);
        }

        public static GreaterThanExpression Gt(IExpression lhs, IExpression rhs)
        {
            return new GreaterThanExpression(lhs, rhs);
        }

        public static GreaterThanOrEqualExpression Ge(IExpression lhs, IExpression rhs)
        {
            return new GreaterThanOrEqualExpression(lhs, rhs);
        }

        public static LessThanExpression Lt(IExpression lhs, IExpression rhs)
        {
            return new LessThanExpression(lhs, rhs);
        }

        public static LessThanOrEqualExpression Le(IExpression lhs, IExpression rhs)
        {
            return new LessThanOrEqualExpression(lhs, rhs);
        }

        public static InExpression In(IExpression test, List<IExpression> arguments)
        {
            return new InExpression(test, arguments);
        }

        public static InExpression In(IExpression test, params IExpression[] arguments)
        {
            return new InExpression(test, arguments);
        }

        /// <summary>
        /// Each raw value is wrapped in a LiteralExpression, so In("x", 1, 2) gets two literal
        /// arguments.
        /// </summary>
        public static InExpression In(IExpression test, params object[] arguments)
        {
            return new InExpression(test, arguments.Select(item => new LiteralExpression(item)).ToArray());
        }

        public static BetweenExpression Between(IExpression test, IExpression lwb, IExpression upb)
        {
            return new BetweenExpression(test, lwb, upb);
        }

        /// <summary>
        /// Shorthand for Between(Field(name), Literal(lwb), Literal(upb)).
        /// </summary>
        public static BetweenExpression Between(string name, object lwb, object upb)
        {
            return Between(Field(name), Literal(lwb), Literal(upb));
        }

        /// <summary>
        /// Definiert einen neuen IsLike-Ausdruck.
        /// </summary>
        /// <param name="field">Das Feld.</param>
        /// <param name="pattern">Das Suchmuster.</param>
        /// <param name="matchmode">Die Suchart.</param>
        /// <returns>Ein neuer IsLike-Ausdruck.</returns>
        public static LikeExpression Like(FieldExpression field, string pattern, LikeMatchmode matchmode)
        {
            return new LikeExpression(field, pattern, matchmode);
        }

        /// <summary>
        /// Definiert einen neuen IsLike-Ausdruck.
        /// </summary>
        /// <param name="func">Die SQL-Funktion.</param>
        /// <param name="pattern">Das Suchmuster.</param>
        /// <param name="matchmode">Die Suchart.</param>
        /// <returns>Ein neuer IsLike-Ausdruck.</returns>
        public static LikeExpression Like(FunctionExpression func, string pattern, LikeMatchmode matchmode)
        {
            return new LikeExpression(func, pattern, matchmode);
        }

        /// <summary>
        /// Definiert einen neuen IsLike-Ausdruck.
        /// </summary>
        /// <param name="name">Die Feldbezeichnung.</param>
        /// <param name="pattern">Das Suchmuster.</param>
        /// <param name="matchmode">Die Suchart.</param>
        /// <returns>Ein neuer IsLike-Ausdruck.</returns>
        public static LikeExpression Like(string name, string pattern, LikeMatchmode matchmode)
        {
            return Like(Expression.Field(name), pattern, matchmode);
        }

        public static PlusExpression Plus(IExpression lhs, IExpression rhs)
        {
            return new PlusExpression(lhs, rhs);
        }

        public static MinusExpression Minus(IExpression lhs, IExpression rhs)
        {
            return new MinusExpression(lhs, rhs);
        }

        public static DivideExpression Divide(IExpression lhs, IExpression rhs)
        {
            return new DivideExpression(lhs, rhs);
        }

        public static MultiplyExpression Multiply(IExpression lhs, IExpression rhs)
        {
            return new MultiplyExpression(lhs, rhs);
        }
        #endregion

        /// <summary>
        /// Liefert den Knoten-Typ.
        /// </summary>
        public virtual ExpressionType NodeType => ExpressionType.Undefined;

        /// <summary>
        /// Akzeptiert einen Vistor für die Verarbeitung des AST.
        /// </summary>
        /// <param name="visitor">Ein entsprechender <see cref="ExpressionVisitor"/>-Typ.</param>
        public virtual void Accept(ExpressionVisitor visitor)
        {
        }

        #region XML-Serialization (IXmlSerializable)
        /// <summary>
        /// No schema is supplied; the format is fixed by the tag constants.
        /// </summary>
        XmlSchema IXmlSerializable.GetSchema()
        {
            return null;
        }

        /// <summary>
        /// Liest die Daten des Elements ein.
        /// </summary>
        /// <param name="reader">Der <see cref="XmlReader"/>, der für das Einlesen verwendet werden soll.</param>
        public void ReadXml(XmlReader reader)
        {
            // ReadSubtree confines the loop to this element, so child readers cannot consume the
            // parent's siblings.
            using (var content = reader.ReadSubtree())
            {
                content.MoveToContent();

                // gibt es Attribute?
                if (content.HasAttributes)
                {
                    // die Attribute auf Bezug
                    while (content.MoveToNextAttribute())
                        ReadAttribute(content);
                }

                // die Elemente auf Bezug
                bool start = content.Read();
                // When ReadElement returns true it has already moved the reader, so the loop
                // continues without another Read.
                while (start)
                {
                    // nach dem Start              
                    if (content.IsStartElement() && ReadElement(content))
                        continue;

                    // Unrecognized nodes are skipped one at a time.
                    start = content.Read();
                }
            }
            // Element-Ende abarbeiten
            reader.Read();
        }

        /// <summary>
        /// Schreibt den Ausdruck in den angegebenen <see cref="XmlWriter"/> aus.
        /// </summary>
        /// <param name="writer">Der <see cref="XmlWriter"/>, der für das Ausschreiben verwendet werden soll.</param>
        public virtual void WriteXml(XmlWriter writer)
        {
            // Attributes go first, because XmlWriter requires them before any child element.
            WriteAttributes(writer);
            WriteElements(writer);
        }

        /// <summary>
        /// Liest die Daten des Attributs ein.
        /// </summary>
        /// <param name="reader">Der <see cref="XmlReader"/>, der für das Einlesen verwendet werden soll.</param>
        protected virtual bool ReadAttribute(XmlReader reader)
        {
            return false;
        }

        /// <summary>
        /// Liest die Daten des Elements ein.
        /// </summary>
        /// <param name="reader">Der <see cref="XmlReader"/>, der für das Einlesen verwendet werden soll.</param>
        /// <returns>True, was anzeigt, dass das Element gefunden/abgearbeitet wurde, sonst False.</returns>
        protected virtual bool ReadElement(XmlReader reader)
        {
            return false;
        }
        
        /// <summary>
        /// Subclasses with attributes override this; the default writes nothing.
        /// </summary>
        protected virtual void WriteAttributes(XmlWriter writer)
        {
        }

        protected virtual void WriteElements(XmlWriter writer)
        {
        }
        #endregion
    }
}
