using System.Xml;
using System.Xml.Schema;
using System.Xml.Serialization;

namespace Renlarex.Core.Expressions
{
    /// <summary>
    /// Restriction node that tests whether Test lies between LowerBound and UpperBound; serialized
    /// as a "Between" element with Test, Lwb and Upb children.
    /// </summary>
    public class BetweenExpression : Expression, IRestrictionExpression
    {
        private const string TestTag = "Test";
        private const string LwbTag = "Lwb";
        private const string UpbTag = "Upb";

        /// <summary>
        /// Erstellt einen neuen Knoten-Typ und liest ihn aus dem angegebenen <see cref="XmlReader"/> aus.
        /// </summary>
        /// <param name="reader">Der <see cref="XmlReader"/>.</param>
        /// <returns>Ein mit Werten initialisierter Knoten-Typ.</returns>
        public static BetweenExpression ReadFrom(XmlReader reader)
        {
            // The parameterless constructor leaves all three parts null until ReadXml fills them
            // from the child elements.
            var node = new BetweenExpression();
            node.ReadXml(reader);
            return node;
        }

        #region construct
        /// <summary>
        /// Initialisiert eine neue <see cref="BetweenExpression"/>-Instanz.
        /// </summary>
        public BetweenExpression()
        {
        }

        /// <summary>
        /// Initialisiert eine neue <see cref="BetweenExpression"/>-Instanz.
        /// </summary>
        public BetweenExpression(IExpression testExpression, IExpression lowerBoundExpression, IExpression upperBoundExpression)
        {
            Test = testExpression;
            LowerBound = lowerBoundExpression;
            UpperBound = upperBoundExpression;
        }
        #endregion

        /// <summary>
        /// Liefert oder legt den Test-Ausdruck des Zwischen-Ausdrucks fest.
        /// </summary>
        public IExpression Test { get; set; }

        /// <summary>
        /// Liefert oder legt den linken Grenz-Ausdruck des Zwischen-Ausdrucks fest.
        /// </summary>
        public IExpression LowerBound { get; set; }

        /// <summary>
        /// Liefert oder legt den rechten Grenz-Ausdruck des Zwischen-Ausdrucks fest.
        /// </summary>
        public IExpression UpperBound { get; set; }

        public override ExpressionType NodeType => ExpressionType.Between;

        #region Expression Members
        /// <summary>
        /// Erstellt eine exakte Kopie vom aufrufenden Ausdruck.
        /// </summary>
        /// <returns>Die erstellte Kopie als neue <see cref="IExpression"/>-Typ-Instanz.</returns>
        public override IExpression Clone()
        {
            // Deep copy: each part is cloned on its own, and a null part stays null, so the copy
            // shares no subtree with the original.
            return new BetweenExpression(Test == null ? null : Test.Clone(), LowerBound == null ? null : LowerBound.Clone(), UpperBound == null ? null : UpperBound.Clone());
        }

        /// <summary>
        /// Akzeptiert einen Vistor für die Verarbeitung des AST.
        /// </summary>
        /// <param name="visitor">Ein entsprechender <see cref="ExpressionVisitor"/>-Typ.</param>
        public override void Accept(ExpressionVisitor visitor)
        {
            // The visitor returns true to mark the node as handled; only on false does the call
            // fall through to the more general base Accept.
            if (!visitor.VisitBetween(this))
                base.Accept(visitor);
        }
        #endregion

        #region XML-Serialization
        /// <summary>
        /// Liest die Daten des Elements ein.
        /// </summary>
        /// <param name="reader">Der <see cref="XmlReader"/>, der für das Einlesen verwendet werden soll.</param>
        protected override bool ReadElement(XmlReader reader)
        {
            // reader.Read() steps past the wrapper element onto the nested expression, whose own
            // element name selects the reader in ExpressionSerializationMap.
            if (reader.Name == TestTag && reader.Read())
            {
                // As in BinaryExpression, MoveToContent skips whitespace between the wrapper and its
                // child, so reader.Name holds the child's element name for the map lookup.
                reader.MoveToContent();
                Test = ExpressionSerializationMap.ReadFrom(reader.Name, reader);
                return true;
            }

            if (reader.Name == LwbTag && reader.Read())
            {
                reader.MoveToContent();
                LowerBound = ExpressionSerializationMap.ReadFrom(reader.Name, reader);
                return true;
            }

            if (reader.Name == UpbTag && reader.Read())
            {
                reader.MoveToContent();
                UpperBound = ExpressionSerializationMap.ReadFrom(reader.Name, reader);
                return true;
            }
            // False tells the base ReadXml loop that this element is not recognized, so it
            // advances the reader itself.
            return false;
        }

        /// <summary>
        /// Schreibt den Ausdruck in den angegebenen <see cref="XmlWriter"/> aus.
        /// </summary>
        /// <param name="writer">Der <see cref="XmlWriter"/>, der für das Ausschreiben verwendet werden soll.</param>
        public override void WriteXml(XmlWriter writer)
        {
            // The outer tag must match BetweenTag in ExpressionSerializationMap, or the written
            // XML cannot be read back.
            writer.WriteStartElement("Between");
            base.WriteXml(writer);
            writer.WriteEndElement();
        }

        /// <summary>
        /// All three parts are written unconditionally, so a null Test, LowerBound or UpperBound
        /// throws here; CaseExpression skips null parts instead.
        /// </summary>
        protected override void WriteElements(XmlWriter writer)
        {
            writer.WriteStartElement(TestTag);
            ((IXmlSerializable)Test).WriteXml(writer);
            writer.WriteEndElement();

            writer.WriteStartElement(LwbTag);
            ((IXmlSerializable)LowerBound).WriteXml(writer);
            writer.WriteEndElement();

            writer.WriteStartElement(UpbTag);
            ((IXmlSerializable)UpperBound).WriteXml(writer);
            writer.WriteEndElement();
        }
        #endregion
    }
}
