/*
 * A CASE node with an optional test, an optional else and an ordered list of when/then pairs,
 * supporting deep cloning, visitor dispatch and XML round-tripping. The inherited ReadXml loop
 * calls ReadElement for each start element. Test and Else wrappers are stepped into, and their
 * child is built through ExpressionSerializationMap. Each Switch element goes whole to
 * CaseWhenExpression.ReadFrom. Writing wraps everything in a Case element, the tag the map
 * dispatches back to CaseExpression.ReadFrom.
 */
using System.Collections.Generic;
using System.Xml;
using System.Xml.Schema;
using System.Xml.Serialization;

namespace Renlarex.Core.Expressions
{
    public class CaseExpression : Expression, IEvaluationExpression
    {
        private const string TestTag = "Test";
        private const string SwitchTag = "Switch";
        private const string ElseTag = "Else";

        public static CaseExpression ReadFrom(XmlReader reader)
        {
            var node = new CaseExpression();
            node.ReadXml(reader);
            return node;
        }

        public CaseExpression() : this(null, null, null)
        {
        }

        public CaseExpression(IExpression testPart) : this(testPart, null, null)
        {
        }

        public CaseExpression(IExpression testPart, IExpression elsePart) : this(testPart, elsePart, null)
        {
        }

        /// <summary>
        /// All constructors end in the four-argument one, so every instance has this list.
        /// SwitchParts returns the list itself, so adding through the property changes the node
        /// directly.
        /// </summary>
        private readonly List<CaseWhenExpression> _whenParts = new List<CaseWhenExpression>();

        public CaseExpression(IExpression testPart, IExpression elsePart, params CaseWhenExpression[] switchParts)
        {
            TestPart = testPart;
            ElsePart = elsePart;

            // The shorter constructors pass a literal null, which binds to the params array itself
            // rather than to one element, so nothing is added. A call with no pairs at all gives
            // an empty array instead.
            if (switchParts == null)
                return;

            foreach (var whenPart in switchParts)
                _whenParts.Add(whenPart);
        }

        /// <summary>
        /// Liefert oder setzt den zu prüfenden Ausdruck fest.
        /// </summary>
        public IExpression TestPart { get; set; }

        /// <summary>
        /// Liefert oder setzt den bei keinem Treffer in <see cref="SwitchParts"/> zu verwendenden Ausdruck fest.
        /// </summary>
        public IExpression ElsePart { get; set; }

        /// <summary>
        /// Liefert die Auflistung der zu verwendenden Bedingungsausdrücke.
        /// </summary>
        public IList<CaseWhenExpression> SwitchParts => _whenParts;

        public CaseExpression Add(IExpression whenPart, IExpression thenPart)
        {
            SwitchParts.Add(new CaseWhenExpression(whenPart, thenPart));
            return this;
        }

        public CaseExpression Add(CaseWhenExpression switchPart)
        {
            SwitchParts.Add(switchPart);
            return this;
        }

        public override ExpressionType NodeType => ExpressionType.Case;

        public override IExpression Clone()
        {
            // The two-argument constructor leaves the list empty, and the loop then adds a clone
            // of each pair in the original order.
            var clone = new CaseExpression(TestPart == null ? null : TestPart.Clone(), ElsePart == null ? null : ElsePart.Clone());
            foreach (var switchPart in SwitchParts)
                clone.Add((CaseWhenExpression)switchPart.Clone());

            return clone;
        }

        /// <summary>
        /// Expression.Accept is empty, so whatever VisitCase returns, no part is visited from here.
        /// </summary>
        public override void Accept(ExpressionVisitor visitor)
        {
            if (!visitor.VisitCase(this))
                base.Accept(visitor);
        }

        protected override bool ReadElement(XmlReader reader)
        {
            if (reader.Name == TestTag && reader.Read())
            {
                reader.MoveToContent();
                TestPart = ExpressionSerializationMap.ReadFrom(reader.Name, reader);
                // True tells the ReadXml loop not to read again, since the child's ReadXml has
                // already moved past the child's end tag.
                return true;
            }

            if (reader.Name == ElseTag && reader.Read())
            {
                reader.MoveToContent();
                ElsePart = ExpressionSerializationMap.ReadFrom(reader.Name, reader);
                return true;
            }

            // There is no Read here because CaseWhenExpression.ReadFrom takes the Switch element
            // itself as its root. Several Switch elements therefore append pairs in document
            // order.
            if (reader.Name == SwitchTag)
            {
                SwitchParts.Add(CaseWhenExpression.ReadFrom(reader));
                return true;
            }

            return false;
        }

        public override void WriteXml(XmlWriter writer)
        {
            writer.WriteStartElement("Case");
            base.WriteXml(writer);
            writer.WriteEndElement();
        }

        protected override void WriteElements(XmlWriter writer)
        {
            // Null Test or Else parts are left out and stay null when read back. ReadElement
            // matches by name, so the written order Test, Else, Switch is not required on read.
            if (TestPart != null)
            {
                writer.WriteStartElement(TestTag);
                ((IXmlSerializable)TestPart).WriteXml(writer);
                writer.WriteEndElement();
            }

            if (ElsePart != null)
            {
                writer.WriteStartElement(ElseTag);
                ((IXmlSerializable)ElsePart).WriteXml(writer);
                writer.WriteEndElement();
            }

            foreach (var case_when in SwitchParts)
            {
                writer.WriteStartElement(SwitchTag);
                ((IXmlSerializable)case_when).WriteXml(writer);
                writer.WriteEndElement();
            }
        }
    }
}
