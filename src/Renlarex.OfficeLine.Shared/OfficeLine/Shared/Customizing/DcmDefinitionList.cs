/*
 * Keeps the DcmDefinitions of one named list in ascending priority order, looked up by name
 * ignoring case. AppendNew and InsertNew create entries at the matching position, and ReadXml
 * fills the list from DcmDefinition child elements in document order. WirteXml writes back only
 * entries not marked as metadata, IsDefifinitionListForXML tells whether any such entries exist,
 * and DeleteXml removes a list's element.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Xml;

namespace Renlarex.OfficeLine.Shared.Customizing
{
    public class DcmDefinitionList
    {
        //------------------------------------------------------------------------------------------------------
        // types, constants, enums
        //

        #region private types

        private class DcmDefinitionCollection : KeyedCollection<string, DcmDefinition>
        {
            public DcmDefinitionCollection()
                : base(StringComparer.OrdinalIgnoreCase)
            {
            }

            protected override string GetKeyForItem(DcmDefinition item)
            {
                return item.Name;
            }
        }

        #endregion private types

        #region xml declarations

        internal const string DcmDefinitionListXmlTag = "DcmDefinitionList";
        internal const string NameXmlTag = "Name";

        #endregion xml declarations

        //------------------------------------------------------------------------------------------------------
        // fields
        //
        readonly DcmDefinitionCollection _dcmDefinitionsCollection;


        //------------------------------------------------------------------------------------------------------
        // properties
        //

        #region public properties

        public DcmDefinitionManager Parent { get; private set; }
        public string Name { get; private set; }

        #endregion public properties

        #region constructors

        internal DcmDefinitionList(DcmDefinitionManager parent, string name)
        {
            Parent = parent;
            Name = name;
            _dcmDefinitionsCollection = new DcmDefinitionCollection();
        }

        #endregion constructors

        //------------------------------------------------------------------------------------------------------
        // methods
        //

        #region public methods

        public DcmDefinition AppendNew(string dcmDefinitionName)
        {
            // Priority is one above the last entry's, so a last entry at 5 gives 6; an empty list
            // starts at 1.
            int priority = 1;

            if (_dcmDefinitionsCollection.Count > 0)
                priority = _dcmDefinitionsCollection[_dcmDefinitionsCollection.Count - 1].Priority + 1;

            return InsertNew(dcmDefinitionName, priority);
        }

        public DcmDefinition InsertNew(string dcmDefinitionName, int priority)
        {
            bool isInsert = false;
            int insertIndex = 0;

            // Finds the first entry with a higher priority, placing an equal priority after the
            // existing ones. For example, inserting 3 into 1,3,3,5 lands at index 3.
            foreach (DcmDefinition actDcmDefinition in _dcmDefinitionsCollection)
            {
                // A duplicate found before the insert point returns null. This compare is
                // case-sensitive and stops at the insert point, so other duplicates reach the
                // keyed collection, which throws ArgumentException.
                if (actDcmDefinition.Name == dcmDefinitionName)
                    return null; // already inserted

                if (actDcmDefinition.Priority > priority)
                {
                    isInsert = true;
                    break;
                }

                insertIndex++;
            }

            var dcmDefinition = new DcmDefinition(this, dcmDefinitionName, priority);

            if (isInsert)
                _dcmDefinitionsCollection.Insert(insertIndex, dcmDefinition);
            else
                _dcmDefinitionsCollection.Add(dcmDefinition);

            return dcmDefinition;
        }

        public DcmDefinition this[string dcmDefinitionName]
        {
            get
            {
                // Throws KeyNotFoundException for an unknown name.
                return (_dcmDefinitionsCollection[dcmDefinitionName]);
            }
        }

        public bool Remove(string dcmDefinitionName)
        {
            // Returns false instead of throwing when the name is absent.
            if (_dcmDefinitionsCollection.Contains(dcmDefinitionName))
                _dcmDefinitionsCollection.Remove(dcmDefinitionName);
            else
                return false;

            return true;
        }

        public bool Contains(string dcmDefinitionName)
        {
            return _dcmDefinitionsCollection.Contains(dcmDefinitionName);
        }

        internal bool ReadXml(XmlElement dcmDefinitionListXMLElement)
        {
            foreach (XmlElement xmlElement in dcmDefinitionListXMLElement)
            {
                if (xmlElement.Name == DcmDefinition.DcmDefinitionXmlTag)
                {
                    // The definition is read before it is added, so the collection keys it by the
                    // name from the XML. Two children with the same name make Add throw.
                    var tempDcmDefinition = new DcmDefinition(this);
                    tempDcmDefinition.ReadXml(xmlElement);

                    _dcmDefinitionsCollection.Add(tempDcmDefinition);
                }
            }

            // Returns true regardless; failures surface as exceptions.
            return true;
        }

        /// <summary>
        /// Lets foreach walk the entries in priority order without exposing the collection.
        /// </summary>
        public IEnumerator<DcmDefinition> GetEnumerator()
        {
            return _dcmDefinitionsCollection.GetEnumerator();
        }

        internal bool IsDefifinitionListForXML()
        {
            // True only when at least one entry is not a metadata definition, that is, when
            // WirteXml would write a definition.
            if (_dcmDefinitionsCollection.Where(d => !d.IsMetadataDefinition).Count() < 1) return false;

            return true;
        }

        internal void WirteXml(XmlElement dcmDefinitionListXmlElement)
        {
            XmlElement nameElement = dcmDefinitionListXmlElement.OwnerDocument.CreateElement(NameXmlTag);
            // The Name element is written first, before any definitions.
            dcmDefinitionListXmlElement.AppendChild(nameElement).InnerText = Name;

            foreach (DcmDefinition dcmDefinition in _dcmDefinitionsCollection)
            {
                // Entries marked as metadata are left out of the XML.
                if (!dcmDefinition.IsMetadataDefinition)
                {
                    XmlElement dcmDefinitionXmlElement = dcmDefinitionListXmlElement.OwnerDocument.CreateElement(DcmDefinition.DcmDefinitionXmlTag);
                    dcmDefinitionListXmlElement.AppendChild(dcmDefinitionXmlElement);
                    dcmDefinition.WriteXml(dcmDefinitionXmlElement);
                }
            }
        }

        internal static void DeleteXml(XmlElement dcmDefinitionListXmlElement)
        {
            dcmDefinitionListXmlElement.RemoveAll();
            // Clears children and attributes, then detaches the element; an element without a
            // parent makes this throw.
            dcmDefinitionListXmlElement.ParentNode.RemoveChild(dcmDefinitionListXmlElement);
        }

        #endregion public methods
    } // class DcmDefinitionList
}
