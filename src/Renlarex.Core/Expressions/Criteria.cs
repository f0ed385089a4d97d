/*
 * Holds the parameters of a data source query: a restriction set built from the andBased flag
 * (true by default) and a sort order. Fluent methods add to them and return this for chaining.
 * Both objects are created once and exposed read-only, so every addition goes into the same
 * instances. WriteXml produces a Criteria element holding the restrictions and then the sort
 * order. ReadXml walks that element and hands its Restrictions and SortOrder children to those
 * objects' own ReadXml.
 */
using System.Xml;
using System.Xml.Schema;
using System.Xml.Serialization;

namespace Renlarex.Core.Expressions
{
    /// <summary>
    /// Definiert für die Parameter für eine Datenquell-Abfrage.
    /// </summary>
    public class Criteria : IXmlSerializable
    {
        private readonly RestrictionCriteria _restrictions;
        private readonly SortCriteria _sortOrder = new SortCriteria();

        ///<summary>
        /// Initialisiert eine neue <see cref="Criteria"/>-Instanz.
        ///</summary>
        public Criteria() : this(true)
        {
            
        }

        ///<summary>
        /// Initialisiert eine neue <see cref="Criteria"/>-Instanz.
        ///</summary>
        ///<param name="andBased">"True" wenn Bedingungen als UND-Verknüpft gelten sollen, sonst "False".</param>
        public Criteria(bool andBased)
        {
            _restrictions = new RestrictionCriteria(andBased);
        }

        ///<summary>
        /// Liefert die Filter-Kriterien.
        ///</summary>
        public RestrictionCriteria Restrictions => _restrictions;

        public SortCriteria SortOrder => _sortOrder;

        /// <summary>
        /// Fügt dem Ausdruck im Kriterienbaum der Abfragebedingung einen weiteren Knoten hinzu.
        /// </summary>
        /// <param name="expression">Der hinzuzufügende Ausdruck.</param>
        /// <returns>Die aktuelle <see cref="Criteria"/>-Instanz.</returns>
        public Criteria Add(IRestrictionExpression expression)
        {
            _restrictions.Add(expression);
            return this;
        }

        public Criteria AddOrder(OrderExpression expression)
        {
            _sortOrder.Add(expression);
            return this;
        }

        public Criteria AddOrderAscending(FieldExpression expression)
        {
            _sortOrder.AddAscending(expression);
            return this;
        }

        public Criteria AddOrderDescending(FieldExpression expression)
        {
            _sortOrder.AddDescending(expression);
            return this;
        }

        public Criteria AddOrderAscending(string name)
        {
            _sortOrder.AddAscending(name);
            return this;
        }

        public Criteria AddOrderDescending(string name)
        {
            _sortOrder.AddDescending(name);
            return this;
        }

        #region IXmlSerializable Members
        public XmlSchema GetSchema()
        {
            return null;
        }

        public void ReadXml(XmlReader reader)
        {
            // A null reader, or one not positioned on a start element, leaves the criteria
            // unchanged.
            if (reader == null)
                return;

            if (!reader.IsStartElement())
                return;

            // ReadSubtree confines the walk to the current element, and child elements with other
            // names are skipped by reading on.
            using (var subReader = reader.ReadSubtree())
            {
                subReader.MoveToContent();

                // For Restrictions and SortOrder this loop does not read itself, so it moves on
                // only through the position change made by the nested ReadXml.
                bool start = subReader.Read();
                // die Typentags
                while (start)
                {
                    // Filter-Kriterien
                    if (subReader.Name == "Restrictions")
                        ((IXmlSerializable)Restrictions).ReadXml(reader);

                    // Sortier-Kriterien
                    else if (subReader.Name == "SortOrder")
                        ((IXmlSerializable)SortOrder).ReadXml(reader);

                    else
                        start = subReader.Read();
                }
            }
        }

        public void WriteXml(XmlWriter writer)
        {
            // Restrictions are written before SortOrder. ReadXml matches children by name, so that
            // order is not needed when reading.
            writer.WriteStartElement("Criteria");
            ((IXmlSerializable)Restrictions).WriteXml(writer);
            ((IXmlSerializable)SortOrder).WriteXml(writer);
            writer.WriteEndElement();
        }
        #endregion
    }
}
