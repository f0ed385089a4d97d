/*
 * Holds an ordered list of sort keys and serializes them as a SortOrder element with one Order
 * element per key. The Add methods append a key, either given or built from a field or a name, and
 * return this instance for chaining. ReadXml appends keys read from XML to whatever the list
 * already holds.
 */
using System.Xml;
using System.Xml.Serialization;
using System.Xml.Schema;
using System.Collections.Generic;

namespace Renlarex.Core.Expressions
{
    public class SortCriteria : IXmlSerializable
    {
        public static SortCriteria SortOrder()
        {
            return new SortCriteria();
        }

        /// <summary>
        /// Keys stay in the order they were added, which is also the order WriteXml emits them.
        /// </summary>
        readonly IList<OrderExpression> _orderExpressions = new List<OrderExpression>();

        public SortCriteria()
        {
        }

        public SortCriteria Add(OrderExpression expression)
        {
            _orderExpressions.Add(expression);
            return this;
        }
        public SortCriteria AddAscending(FieldExpression expression)
        {
            _orderExpressions.Add(new OrderExpression(expression, false));
            return this;
        }
        public SortCriteria AddDescending(FieldExpression expression)
        {
            _orderExpressions.Add(new OrderExpression(expression, true));
            return this;
        }

        public SortCriteria AddAscending(string name)
        {
            _orderExpressions.Add(new OrderExpression(Expression.Field(name), false));
            return this;
        }
        public SortCriteria AddDescending(string name)
        {
            _orderExpressions.Add(new OrderExpression(Expression.Field(name), true));
            return this;
        }

        /// <summary>
        /// Returns the live list, so changes made through it affect this object and what it writes.
        /// </summary>
        public IList<OrderExpression> OrderExpressions
        {
            get
            {
                return _orderExpressions;
            }
        }

        public bool IsEmpty
        {
            get
            {
                return _orderExpressions.Count == 0;
            }
        }

        public XmlSchema GetSchema()
        {
            return null;
        }
        public void ReadXml(XmlReader reader)
        {
            if (reader == null)
                return;

            using (var subReader = reader.ReadSubtree())
            {
                subReader.MoveToContent();

                // The subtree reader starts on SortOrder; this Read steps to its first child, and
                // false means there is nothing to read.
                bool keepGoing = subReader.Read(); //move to first child

                while (keepGoing)
                {
                    // OrderExpression.ReadFrom uses the outer reader, which shares its position
                    // with the subtree reader; keepGoing changes only on the else path, so each
                    // read must move past its Order element, and the loop ends when the subtree
                    // has no next node.
                    if (subReader.IsStartElement())
                        _orderExpressions.Add(OrderExpression.ReadFrom(reader));
					else
                        keepGoing = subReader.Read();
               }
            }

            reader.Read();
        }
        public void WriteXml(XmlWriter writer)
        {
            writer.WriteStartElement("SortOrder");

                foreach (var order in _orderExpressions)
                    ((IXmlSerializable)order).WriteXml(writer);

            writer.WriteEndElement();
        }
    }
}
