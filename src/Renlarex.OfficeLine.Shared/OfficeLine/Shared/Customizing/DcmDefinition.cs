/*
 * Describes one DCM entry: its name, priority, type, assembly, library model and version-check
 * flag. It reads and writes these as child elements of a DcmDefinition XML element. Both
 * constructors apply SetDefaults, and ReadXml then overwrites only the fields whose tags appear.
 * Parent and IsMetadataDefinition are never written to or read from XML.
 */
using System;
using System.Xml;
using System.Globalization;

namespace Renlarex.OfficeLine.Shared.Customizing
{
    public class DcmDefinition
    {
        //------------------------------------------------------------------------------------------------------
        // types, constants, enums
        //
        #region public enums


        public enum LibraryModelTyp
        {
            /// <summary>
            /// Values are stored in XML as their integers (Undefined 0, Com 1, DotNet 2), so
            /// renumbering changes the meaning of saved files.
            /// </summary>
            Undefined = 0,
            Com,
            DotNet
        }

        #endregion public enums

        #region xml declarations

        internal const string DcmDefinitionXmlTag = "DcmDefinition";
        internal const string NameXmlTag = "Name";
        internal const string TypeNameXmlTag = "TypeName";
        internal const string AssemblyIdentifierXmlTag = "AssemblyIdentifier";
        internal const string PriorityXmlTag = "Priority";
        internal const string DescriptionXmlTag = "Description";
        internal const string LibraryModelXmlTag = "LibraryModel";
        internal const string CheckVersionXmlTag = "CheckVersion";

        #endregion xml declarations

        //------------------------------------------------------------------------------------------------------
        // properties
        //

        #region public properties

        public DcmDefinitionList Parent { get; private set; }
        public string Name { get; private set; }
        /// <summary>
        /// Name and Priority can change after construction only through ReadXml. A list keys its
        /// entries by Name, so ReadXml must run before the entry is added to a list.
        /// </summary>
        public int Priority { get; private set; }
        public string TypeName { get; set; }
        public string Description { get; set; }
        public LibraryModelTyp LibraryModel { get; set; }
        public string AssemblyIdentifier { get; set; }
        public bool CheckVersion { get; set; }
        /// <summary>
        /// Set for entries built from data containers; lists skip such entries when writing XML.
        /// </summary>
        public bool IsMetadataDefinition { get; set; }

        #endregion public properties

        #region constructors

        /// <summary>
        /// Used before ReadXml: the name starts empty and the priority is 0 until the XML supplies
        /// them.
        /// </summary>
        public DcmDefinition(DcmDefinitionList parent)
        {
            Name = String.Empty;
            SetDefaults(parent);
        }

        /// <summary>
        /// Used by DcmDefinitionList.InsertNew and DcmContainerMapper.Load, which supply the final
        /// name and priority.
        /// </summary>
        internal DcmDefinition(DcmDefinitionList parent, string name, int priority)
        {
            Name = name;
            Priority = priority;

            SetDefaults(parent);
        }

        #endregion constructors


        //------------------------------------------------------------------------------------------------------
        // methods
        //

        #region internal methods

        internal void ReadXml(XmlElement dcmDefinitionXmlElement)
        {
            // Unknown tags are ignored and missing ones keep their defaults; a repeated tag
            // overwrites the earlier value.
            foreach (XmlElement xmlElement in dcmDefinitionXmlElement)
            {
                switch (xmlElement.Name)
                {
                    case NameXmlTag:
                        Name = xmlElement.InnerText;
                        break;
                    case TypeNameXmlTag:
                        TypeName = xmlElement.InnerText;
                        break;
                    case PriorityXmlTag:
                        // Invariant culture keeps parsing consistent with WriteXml; a non-numeric
                        // or empty value throws FormatException.
                        Priority = Convert.ToInt32(xmlElement.InnerText, CultureInfo.InvariantCulture);
                        break;
                    case DescriptionXmlTag:
                        Description = xmlElement.InnerText;
                        break;
                    case LibraryModelXmlTag:
                        // The integer is cast without a range check, so a value such as 7 is kept
                        // as an undefined LibraryModelTyp value.
                        LibraryModel = (LibraryModelTyp)Convert.ToInt32(xmlElement.InnerText, CultureInfo.InvariantCulture);
                        break;
                    case AssemblyIdentifierXmlTag:
                        AssemblyIdentifier = xmlElement.InnerText;
                        break;
                    case CheckVersionXmlTag:
                        // Convert.ToBoolean accepts the "True"/"False" text that WriteXml
                        // produces, ignoring case.
                        CheckVersion = Convert.ToBoolean(xmlElement.InnerText, CultureInfo.InvariantCulture);
                        break;
                }
            }
        }

        internal void WriteXml(XmlElement dcmDefinitionXmlElement)
        {
            // New elements must be created by the owning document before they can be appended.
            XmlDocument mainXmlDocument = dcmDefinitionXmlElement.OwnerDocument;

            // Writes all seven fields in a fixed order, even empty ones, so ReadXml finds each tag
            // in this output.
            XmlElement xmlElement = (XmlElement)dcmDefinitionXmlElement.AppendChild(mainXmlDocument.CreateElement(DcmDefinition.NameXmlTag));
            xmlElement.InnerText = Name;

            xmlElement = (XmlElement)dcmDefinitionXmlElement.AppendChild(mainXmlDocument.CreateElement(DcmDefinition.TypeNameXmlTag));
            xmlElement.InnerText = TypeName;

            xmlElement = (XmlElement)dcmDefinitionXmlElement.AppendChild(mainXmlDocument.CreateElement(DcmDefinition.PriorityXmlTag));
            xmlElement.InnerText = Priority.ToString(CultureInfo.InvariantCulture);

            xmlElement = (XmlElement)dcmDefinitionXmlElement.AppendChild(mainXmlDocument.CreateElement(DcmDefinition.DescriptionXmlTag));
            xmlElement.InnerText = Description;

            xmlElement = (XmlElement)dcmDefinitionXmlElement.AppendChild(mainXmlDocument.CreateElement(DcmDefinition.LibraryModelXmlTag));
            // Written as the enum's integer, so DotNet becomes "2".
            xmlElement.InnerText = (Convert.ToInt32(LibraryModel, CultureInfo.InvariantCulture)).ToString(CultureInfo.InvariantCulture);

            xmlElement = (XmlElement)dcmDefinitionXmlElement.AppendChild(mainXmlDocument.CreateElement(DcmDefinition.AssemblyIdentifierXmlTag));
            xmlElement.InnerText = AssemblyIdentifier;

            xmlElement = (XmlElement)dcmDefinitionXmlElement.AppendChild(mainXmlDocument.CreateElement(DcmDefinition.CheckVersionXmlTag));
            xmlElement.InnerText = CheckVersion.ToString(CultureInfo.InvariantCulture);
        }

        #endregion internal methods

        //------------------------------------------------------------------------------------------------------
        // helper methods
        //

        #region private helper methods

        private void SetDefaults(DcmDefinitionList parent)
        {
            TypeName = String.Empty;
            Description = String.Empty;
            // The default is DotNet, not Undefined; CheckVersion and IsMetadataDefinition stay
            // false.
            LibraryModel = LibraryModelTyp.DotNet;
            AssemblyIdentifier = String.Empty;

            Parent = parent;
        }

        #endregion private helper methods
    } // class DcmDefinition
}
