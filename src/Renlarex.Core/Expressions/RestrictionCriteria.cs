/*
 * Collects restriction expressions under one root AND or OR node and serializes them inside a
 * Restrictions element. Add appends to that root, IsEmpty checks whether it has children, and
 * ReadXml replaces the root with the expression read from XML.
 */
using System.Xml;
using System.Xml.Schema;
using System.Xml.Serialization;

namespace Renlarex.Core.Expressions
{
    public class RestrictionCriteria : IXmlSerializable
    {
        public static RestrictionCriteria AndRestrictions()
        {
            return new RestrictionCriteria();
        }
        public static RestrictionCriteria OrRestrictions()
        {
            return new RestrictionCriteria(false);
        }

        private LogicalOperatorExpression _rootExpression;

        public RestrictionCriteria()
            : this(true)
        {
        }
        public RestrictionCriteria(bool andBased)
        {
            // True gives an AND root and false an OR root; AndRestrictions and OrRestrictions are
            // shorthands for these two cases.
            if (andBased)
                _rootExpression = new LogicalAndExpression();
            else
                _rootExpression = new LogicalOrExpression();
        }

        public RestrictionCriteria Add(IRestrictionExpression expression)
        {
            _rootExpression.Add(expression);
            return this;
        }

        public Expression Expression
        {
            get { return _rootExpression; }
            // A value that is not a LogicalOperatorExpression makes this cast throw
            // InvalidCastException, so the XML read here must hold an And or Or element.
            private set { _rootExpression = (LogicalOperatorExpression)value; }
        }

        public bool IsEmpty
        {
            get
            {
                return _rootExpression.Children.Count == 0;
            }
        }

        public XmlSchema GetSchema()
        {
            return null;
        }
        public void ReadXml(XmlReader reader)
        {
            // A null reader leaves the current root untouched.
            if (reader == null)
                return;

            using (var subReader = reader.ReadSubtree())
            {
                subReader.MoveToContent();

                if (subReader.IsStartElement())
                    this.Expression = Expression.ReadFrom(reader);
            }

            // Disposing the subtree reader leaves the outer reader on the end of the Restrictions
            // element, or on the element itself if it is empty; this Read moves past it so the
            // caller continues at the next node.
            reader.Read();
        }
        public void WriteXml(XmlWriter writer)
        {
            writer.WriteStartElement("Restrictions");

                ((IXmlSerializable)Expression).WriteXml(writer);

            writer.WriteEndElement();
        }
    }
}
