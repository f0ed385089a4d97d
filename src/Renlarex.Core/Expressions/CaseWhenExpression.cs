/*
 * One when/then pair of a CASE expression, read and written without an element of its own, so the
 * enclosing CaseExpression supplies the Switch wrapper around it. NodeType and Accept are
 * inherited unchanged, so the node reports Undefined and a visitor's Accept call does nothing on
 * it.
 */
using System.Xml;
using System.Xml.Schema;
using System.Xml.Serialization;

namespace Renlarex.Core.Expressions
{
    public class CaseWhenExpression : Expression
    {
        private const string WhenTag = "When";
        private const string ThenTag = "Then";

        /// <summary>
        /// Erstellt einen neuen Knoten-Typ und liest ihn aus dem angegebenen <see cref="XmlReader"/> aus.
        /// </summary>
        /// <param name="reader">Der <see cref="XmlReader"/>.</param>
        /// <returns>Ein mit Werten initialisierter Knoten-Typ.</returns>
        public static CaseWhenExpression ReadFrom(XmlReader reader)
        {
            // The reader must sit on the wrapper element. ReadXml reads its When and Then children
            // and then steps past its end tag.
            var node = new CaseWhenExpression();
            node.ReadXml(reader);
            return node;
        }

        public CaseWhenExpression()
        {
        }

        public CaseWhenExpression(IExpression whenPart, IExpression thenPart)
        {
            WhenPart = whenPart;
            ThenPart = thenPart;
        }

        public IExpression WhenPart { get; set; }
        public IExpression ThenPart { get; set; }

        public override IExpression Clone()
        {
            // Null parts stay null in the copy, and set parts are cloned rather than shared.
            return new CaseWhenExpression(WhenPart == null ? null : WhenPart.Clone(), ThenPart == null ? null : ThenPart.Clone());
        }

        protected override bool ReadElement(XmlReader reader)
        {
            if (reader.Name == WhenTag && reader.Read())
            {
                reader.MoveToContent();
                WhenPart = ExpressionSerializationMap.ReadFrom(reader.Name, reader);
                return true;
            }

            if (reader.Name == ThenTag && reader.Read())
            {
                reader.MoveToContent();
                ThenPart = ExpressionSerializationMap.ReadFrom(reader.Name, reader);
                return true;
            }

            return false;
        }

        protected override void WriteElements(XmlWriter writer)
        {
            // No start tag is written here, so When and Then land directly inside whatever element
            // the caller has opened.
            writer.WriteStartElement(WhenTag);
            ((IXmlSerializable)WhenPart).WriteXml(writer);
            writer.WriteEndElement();

            writer.WriteStartElement(ThenTag);
            ((IXmlSerializable)ThenPart).WriteXml(writer);
            writer.WriteEndElement();
        }
    }
}
