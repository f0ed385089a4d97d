using System;
using System.Collections.Generic;
using System.Xml.Serialization;
using Renlarex.Core.Data;
using Renlarex.Shared.RealTimeData.Common.Exceptions;
using Renlarex.Shared.RealTimeData.Common.MetadataSchema;
using Renlarex.Shared.RealTimeData.Common.Utilities;

namespace Renlarex.Shared.RealTimeData.Common
{
    /// <summary>
    ///   define, where to append the new menu item.
    ///   The parent can be some menu with the complete definition (partner, package, name)
    ///   or the appendix is done to a named AccessNode element.
    ///   See: IMenuDefinitionManager
    /// </summary>
    [MetadataType]
    public class MenuDefinitionParent : MetadataElement

    //--- Constructors ---
    {
        /// <summary>
        /// Initializes new instance of the <see cref="MenuDefinitionParent"/> class.
        /// </summary>
        public MenuDefinitionParent()
            : this(0, 0)
        {
        }

        /// <summary>
        /// Initializes new instance of the <see cref="MenuDefinitionParent"/> class with key elements.
        /// </summary>
        /// <param name="capacity">The capacity of child values.</param>
        /// <param name="childrenCapacity">The capacity of child elements.</param>
        public MenuDefinitionParent(int capacity, int childrenCapacity)
            : base(capacity, childrenCapacity)
        {
            // The hash code of an element is built from AppendToApplication alone, so two parents
            // for the same application hash alike even when they point at different menu nodes.
            SetKeyElements(_keyElements);
        }

        /// <summary>
        /// Initializes new instance of the <see cref="T:DataContainer"/> class with specified parent.
        /// </summary>
        /// <param name="container">Parent element.</param>
        public MenuDefinitionParent(IDataContainerElement container)
            : base(container)
        {
            // Elements created with a parent container need the same key elements as those built
            // from capacities, or hashing would differ by construction path.
            SetKeyElements(_keyElements);
        }

        /// <summary>
        /// Key elements to use for getting a hash-code of this instance.
        /// </summary>
        private static readonly string[] _keyElements = { "AppendToApplication" };

        /// <summary>
        ///   where is the parent (AccessNode or the menu element given by partner, package and name?
        /// </summary>
        [MetadataProperty]
        public Enumerations.MenuAppendToType AppendToMenuType
        {
            get { return GetValue<Enumerations.MenuAppendToType>("AppendToMenuType"); }
            set { this["AppendToMenuType"] = value; }
        }

        /// <summary>
        /// in which application?
        /// </summary>
        [MetadataProperty]
        public Enumerations.AppendToApplication AppendToApplication
        {
            get { return GetValue<Enumerations.AppendToApplication>("AppendToApplication"); }
            set { this["AppendToApplication"] = value; }
        }

        /// <summary>
        ///   if AppendToMenuType == Enumerations.MenuAppendToType.MetadataNode this gives the
        ///   partner-id of an existing menu-element.
        /// </summary>
        [MetadataProperty]
        public string AppendToParentNodePartnerId
        {
            get { return GetValue<string>("AppendToParentNodePartnerId"); }
            set { this["AppendToParentNodePartnerId"] = value; }
        }

        /// <summary>
        ///   if AppendToMenuType == Enumerations.MenuAppendToType.MetadataNode this gives the
        ///   package-id of an existing menu-element.
        /// </summary>
        [MetadataProperty]
        public string AppendToParentNodePackageId
        {
            get { return GetValue<string>("AppendToParentNodePackageId"); }
            set { this["AppendToParentNodePackageId"] = value; }
        }

        /// <summary>
        ///   if AppendToMenuType == Enumerations.MenuAppendToType.MetadataNode this gives the
        ///   name of an existing menu-element.
        /// </summary>
        [MetadataProperty]
        public string AppendToParentNodeName
        {
            get { return GetValue<string>("AppendToParentNodeName"); }
            set { this["AppendToParentNodeName"] = value; }
        }

        /// <summary>
        /// Returns the full name of the metadata element
        /// </summary>
        /// <value>The full name of the metadata element.</value>
        public string AppendToParentNodeFullName
        {
            get
            {
                // All three parts must be present; with any one of them null or empty the result
                // is an empty string rather than a partial key.
                if (!string.IsNullOrEmpty(AppendToParentNodeName) &&
                    !string.IsNullOrEmpty(AppendToParentNodePartnerId) &&
                    !string.IsNullOrEmpty(AppendToParentNodePackageId))
                    return Formatting.BuildMetadataSolutionKey(AppendToParentNodeName, AppendToParentNodePartnerId,
                                                               AppendToParentNodePackageId);
                return "";
            }
        }

        /// <summary>
        ///   if AppendToMenuType == Enumerations.MenuAppendToType.AccessNode this will be used to get the
        ///   existing AccessNode-metadata
        ///   element (from the file AccessNodesHelpNodes.xml).
        /// </summary>
        [MetadataProperty]
        public string AppendToAccessNodeName
        {
            get { return GetValue<string>("AppendToAccessNodeName"); }
            set { this["AppendToAccessNodeName"] = value; }
        }

        /// <summary>
        ///   if AppendToMenuType == Enumerations.MenuAppendToType.AccessNode this will be used as
        ///   the name
        ///   of the permission-object for this command (access to the MenuItem with the given
        ///   definition).
        ///   For normal usage (you have the permission to use your GUI normally) this shall
        ///   be set to null.
        ///   If a name is given here and you do not have the permission to use this
        ///   GUI-Application this commands shall be deleted
        /// </summary>
        [MetadataProperty]
        public string AccessPermissionNodeName
        {
            get { return GetValue<string>("AccessPermissionNodeName"); }
            set { this["AccessPermissionNodeName"] = value; }
        }

        /// <summary>
        ///   the index on which this menu item must be set relatively to the other menu items
        /// </summary>
        [MetadataProperty]
        public int Index
        {
            get { return GetValue<int>("Index"); }
            set { this["Index"] = value; }
        }

        /// <summary>
        /// Each reference property is validated on its own so that the rule chosen in
        /// Validate(string) by AppendToMenuType is applied to every one of them.
        /// </summary>
        public override void Validate()
        {
            base.Validate();
            Validate("AppendToParentNodePartnerId");
            Validate("AppendToParentNodePackageId");
            Validate("AppendToParentNodeName");
            Validate("AppendToAccessNodeName");
            Validate("AccessPermissionNodeName");
        }

        /// <summary>
        /// The same properties as in Validate are collected here, so a property added to one list
        /// has to be added to the other as well.
        /// </summary>
        public override SortedList<string, ValidationException> EvalValidate()
        {
            SortedList<string, ValidationException> validationExceptions = base.EvalValidate();
            EvalValidate(validationExceptions, "AppendToParentNodePartnerId");
            EvalValidate(validationExceptions, "AppendToParentNodePackageId");
            EvalValidate(validationExceptions, "AppendToParentNodeName");
            EvalValidate(validationExceptions, "AppendToAccessNodeName");
            EvalValidate(validationExceptions, "AccessPermissionNodeName");
            return validationExceptions;
        }

        public override void Validate(string propertyName)
        {
            base.Validate(propertyName);
            // The rules depend on AppendToMenuType, so changing that type can turn previously
            // valid values invalid without any of these properties changing.
            switch (propertyName)
            {
                case "AppendToParentNodePartnerId":
                case "AppendToParentNodePackageId":
                case "AppendToParentNodeName":
                    // Appending to a menu element needs the partner, package and name reference,
                    // while every other append type forbids it, so stale values left from a type
                    // switch fail validation.
                    if (AppendToMenuType == Enumerations.MenuAppendToType.MetadataNode)
                    {
                        ValidationHelper.ValidateReference("AppendToParentNodePartnerId",
                                                           AppendToParentNodePartnerId, "AppendToParentNodePackageId",
                                                           AppendToParentNodePackageId, "AppendToParentNodeName",
                                                           AppendToParentNodeName);
                    }else
                    {
                        // Any append type other than MetadataNode lands here, including AccessNode
                        // and any further enumeration values.
                        ValidationHelper.ValidateForbiddenReference("AppendToParentNodePartnerId",
                                                           AppendToParentNodePartnerId, "AppendToParentNodePackageId",
                                                           AppendToParentNodePackageId, "AppendToParentNodeName",
                                                           AppendToParentNodeName);
                    }
                    break;
                // With AccessNode, the name is required and limited to 255 characters; with any
                // other type it must stay unset.
                case "AppendToAccessNodeName":
                    if (AppendToMenuType == Enumerations.MenuAppendToType.AccessNode)
                    {
                        ValidationHelper.NullValidation(propertyName, AppendToAccessNodeName);
                        ValidationHelper.StringLengthValidation(propertyName, AppendToAccessNodeName,
                                                                255);
                    }
                    else
                    {
                        ValidationHelper.NotNullValidation(propertyName, AppendToAccessNodeName);
                    }
                    break;
                case "AccessPermissionNodeName":
                    // Optional and at most 255 characters for AccessNode, and it must stay unset
                    // otherwise.
                    if (AppendToMenuType == Enumerations.MenuAppendToType.AccessNode)
                    {
                        ValidationHelper.StringLengthValidation(propertyName, AccessPermissionNodeName,
                                                                255);
                    }
                    else
                    {
                        ValidationHelper.NotNullValidation(propertyName, AccessPermissionNodeName);
                    }
                    break;
            }
        }
    }


    [Serializable]
    public class MenuDefinitionParents : DataContainerSet<MenuDefinitionParent>
    {
        /// <summary>
        /// Initializes new instance of the <see cref="T:Container"/> class.
        /// </summary>
        /// <remarks>
        /// Use this constructor if this is a root element.
        /// </remarks>
        public MenuDefinitionParents()
        {}

        /// <summary>
        /// Initializes new instance of the <see cref="T:Container"/> class with parent.
        /// </summary>
        /// <param name="element">Parent of this element.</param>
        public MenuDefinitionParents(IDataContainerElement element)
            : base(element)
        {}

        /// <summary>
        /// Returns string representation of the <see cref="MenuDefinitionParents"/>
        /// </summary>
        /// <returns>
        /// Returns diagnostic string with number of values, element properties and child elements.
        /// </returns>
        public override string ToString()
        {
            // Only the element count is reported, so the text does not identify the individual
            // parents.
            return string.Format("MenuDefinitionParent: Count={0}", Count);
        }
    }
}
