namespace Renlarex.Shared.RealTimeData.Common
{
    using System;
    using System.Collections.Generic;

    using Renlarex.Core.Data;
    using Renlarex.Shared.RealTimeData.Common.Exceptions;
    using Renlarex.Shared.RealTimeData.Common.MetadataSchema;
    using Renlarex.Shared.RealTimeData.Common.Properties;
    using Renlarex.Shared.RealTimeData.Common.Utilities;

    using JetBrains.Annotations;

    /// <summary>
    /// Defines a tree to be displayed to a user.
    /// 
    /// Data source partner ID, package ID and name identify the data source if this part is displayed via search services.
    /// 
    /// Data structure partner ID, package ID and name identify the data structure (report) to retrieve when this part is 
    /// displayed with a report service. Data source and data structure are mutually exclusive.
    /// 
    /// The ID field name identifies the field in the request that is used as the element ID.
    /// Target component provided by the running application must be able to extend TreePart element. 
    /// 
    /// This semantic representation can be used to view and edit a tree part.
    /// </summary>
    [Serializable]
    [MetadataType]
    public class TreePart : Part
    {
        /// <summary>
        /// 	The number of default values.
        /// </summary>
        private const int DefaultValuesCount = 1; // Type

        /// <summary>
        /// 	Initializes a new instance of the <see cref="TreePart"/> class.
        /// </summary>
        public TreePart()
            : this(0, 0)
        {
        }

        /// <summary>
        /// 	Initializes a new instance of the <see cref="TreePart"/> class.
        /// </summary>
        /// <param name="capacity"> The capacity. </param>
        /// <param name="childrenCapacity"> The children capacity. </param>
        public TreePart(int capacity, int childrenCapacity) : base(capacity + DefaultValuesCount, childrenCapacity)
        {
            // Runs only on the capacity constructor; a part wrapped from an existing container
            // keeps whatever values it already holds.
            this.Initialize();
        }

        /// <summary>
        /// 	Initializes a new instance of the <see cref="TreePart"/> class.
        /// </summary>
        /// <param name="container"> The wrapper to base this instance on. </param>
        public TreePart(IDataContainerElement container)
            : base(container)
        {
        }

        /// <summary>
        /// 	Initializes this instance.
        /// </summary>
        private void Initialize()
        {
            // The default count of 1 reserves room for Type only; the other two fills here use
            // slots beyond that reserve.
            this.Fill("Type", Enumerations.PartType.Tree);
            // This default matches the DefaultValue of ";" declared on SeparatorTreeLevels.
            this.Fill("SeparatorTreeLevels", ";");
            // Zero means all levels are shown.
            this.Fill("MaxLevelCount", 0);
        }

        /// <summary>
        /// 	Gets or sets the country.
        /// 
        /// Note: 
        /// This setter is a dummy one, the value stored will be always ignored
        /// and defaults to Country.All since a tree part should not differ in different countries.
        /// </summary>
        /// <value> The country. </value>
        public override ComparableEnum<Enumerations.Country> Country
        {
            get
            {
                // Always All whatever was assigned; the setter drops the value, so tree parts
                // never vary by country.
                return Enumerations.Country.All;
            }

            // ReSharper disable ValueParameterNotUsed
            set
            { // Nothing to do, country is fixated at Country.All.
            }

            // ReSharper restore ValueParameterNotUsed
        }

        /// <summary>
        /// 	Gets or sets the source of the data.
        /// </summary>
        /// <value> The source of the data. </value>
        public DataSource DataSource
        {
            get
            {
                return this.GetChild<DataSource>("DataSource");
            }

            set
            {
                this.SetChild(value, "DataSource");
            }
        }

        /// <summary>
        /// 	Gets or sets the partner ID of the data source if the part is bound to a data source.
        /// </summary>
        /// <value> The partner ID of the data source. </value>
        [MetadataProperty]
        public string DataSourcePartnerId
        {
            get
            {
                return this.GetValue<string>("DataSourcePartnerId");
            }

            set
            {
                this["DataSourcePartnerId"] = value;
            }
        }

        /// <summary>
        /// 	Gets or sets the package ID of the data source if the part is bound to a data source.
        /// </summary>
        /// <value> The package ID of the data source. </value>
        [MetadataProperty]
        public string DataSourcePackageId
        {
            get
            {
                return this.GetValue<string>("DataSourcePackageId");
            }

            set
            {
                this["DataSourcePackageId"] = value;
            }
        }

        /// <summary>
        /// 	Gets or sets the name of the data source if the part is bound to a data source.
        /// </summary>
        /// <value> The name of the data source. </value>
        [MetadataProperty]
        public string DataSourceName
        {
            get
            {
                return this.GetValue<string>("DataSourceName");
            }

            set
            {
                this["DataSourceName"] = value;
            }
        }

        /// <summary>
        /// Gets the data source full name.
        /// </summary>
        /// <value>The data source full name.</value>
        public string DataSourceFullName
        {
            get
            {
                string result = "";
                // Yields an empty string, not a partial key, unless name, partner ID and package
                // ID are all non-empty.
                if (!string.IsNullOrEmpty(this.DataSourceName) &&
                    !string.IsNullOrEmpty(this.DataSourcePartnerId) &&
                    !string.IsNullOrEmpty(this.DataSourcePackageId))
                {
                    result = Formatting.BuildMetadataSolutionKey(this.DataSourceName, this.DataSourcePartnerId, this.DataSourcePackageId);
                }

                return result;
            }
        }

        /// <summary>
        /// 	Gets or sets the data structure (Report) definition.
        /// </summary>
        /// <value> The data structure (report) definition. </value>
        public DataStructure DataStructure
        {
            get
            {
                return this.GetChild<DataStructure>("DataStructure");
            }

            set
            {
                this.SetChild(value, "DataStructure");
            }
        }

        /// <summary>
        /// 	Gets or sets the partner ID identifying the data structure (report) to request from a common server
        /// 	if the part is bound to a data structure.
        /// </summary>
        /// <value> The partner ID of the data structure. </value>
        [MetadataProperty]
        public string DataStructurePartnerId
        {
            get
            {
                return this.GetValue<string>("DataStructurePartnerId");
            }

            set
            {
                this["DataStructurePartnerId"] = value;
            }
        }

        /// <summary>
        /// 	Gets or sets the package ID identifying the data structure (report) to request from a common server
        /// 	if the part is bound to a data structure.
        /// </summary>
        /// <value> The package ID of the data structure. </value>
        [MetadataProperty]
        public string DataStructurePackageId
        {
            get
            {
                return this.GetValue<string>("DataStructurePackageId");
            }

            set
            {
                this["DataStructurePackageId"] = value;
            }
        }

        /// <summary>
        /// 	Gets or sets the name identifying the data structure (report) to request from a common server
        /// 	if the part is bound to a data structure.
        /// </summary>
        /// <value> The name of the data structure. </value>
        [MetadataProperty]
        public string DataStructureName
        {
            get
            {
                return this.GetValue<string>("DataStructureName");
            }

            set
            {
                this["DataStructureName"] = value;
            }
        }

        /// <summary>
        /// Gets the data structure full name.
        /// </summary>
        /// <value>The data structure full name.</value>
        public string DataStructureFullName
        {
            get
            {
                string result = "";
                // Same rule as the data source: all three parts are required or the result is
                // empty.
                if (!string.IsNullOrEmpty(this.DataStructureName) &&
                    !string.IsNullOrEmpty(this.DataStructurePartnerId) &&
                    !string.IsNullOrEmpty(this.DataStructurePackageId))
                {
                    result = Formatting.BuildMetadataSolutionKey(this.DataStructureName, this.DataStructurePartnerId, this.DataStructurePackageId);
                }

                return result;
            }
        }

        /// <summary>
        /// Gets or sets the name of the icon field.
        /// </summary>
        /// <value>The name of the icon field.</value>
        [MetadataProperty]
        public string IconFieldName
        {
            get
            {
                return this.GetValue<string>("IconFieldName");
            }

            set
            {
                this["IconFieldName"] = value;
            }
        }

        /// <summary>
        /// 	Gets or sets the name of the id field.
        /// 	This field is the element's identifier, it should be always set 
        /// 	and included in the Fields collection
        /// </summary>
        /// <value> The name of the id field. </value>
        [MetadataProperty]
        public string IdFieldName
        {
            get
            {
                return this.GetValue<string>("IdFieldName");
            }

            set
            {
                this["IdFieldName"] = value;
            }
        }

        /// <summary>
        /// Gets or sets the name of the parent id field.
        /// 
        /// The parent id field is what identifies child nodes. 
        /// </summary>
        /// <value>The name of the parent id field.</value>
        [MetadataProperty]
        public string ParentIdFieldName
        {
            get
            {
                return this.GetValue<string>("ParentIdFieldName");
            }

            set
            {
                this["ParentIdFieldName"] = value;
            }
        }

        /// <summary>
        /// 	Gets or sets the name of the field defining if the element is selectable.
        /// </summary>
        /// <value> The name of the field defining if the element is selectable. </value>
        [MetadataProperty]
        public string IsSelectableDefinedByField
        {
            get
            {
                return this.GetValue<string>("IsSelectableDefinedByField");
            }

            set
            {
                this["IsSelectableDefinedByField"] = value;
            }
        }

        /// <summary>
        /// Gets or sets the name of the field defining if the element has child elements.
        /// </summary>
        /// <value>The name of the field defining if the element has child elements.</value>
        [MetadataProperty]
        public string ChildCountDefinedByField
        {
            get
            {
                return this.GetValue<string>("ChildCountDefinedByField");
            }

            set
            {
                this["ChildCountDefinedByField"] = value;
            }
        }

        /// <summary>
        /// 	Gets or sets the name of the root level for the creation of the trees levels.
        /// </summary>
        /// <value> The name of the root level. </value>
        [MetadataProperty(IsLocalizable = true)]
        public string RootLevelName
        {
            get
            {
                return this.GetValue<string>("RootLevelName");
            }

            set
            {
                this["RootLevelName"] = value;
            }
        }

        /// <summary>
        /// 	Gets or sets the value of the root level for the creation of the trees levels.
        /// </summary>
        /// <value> The value of the root level. </value>
        [MetadataProperty]
        public string RootLevelValue
        {
            get
            {
                return this.GetValue<string>("RootLevelValue");
            }

            set
            {
                this["RootLevelValue"] = value;
            }
        }

        /// <summary>
        /// 	Gets or sets the max level count to display.
        ///     If the value is 0, all levels will be displayed.
        /// </summary>
        /// <value> The max level count. </value>
        [MetadataProperty]
        public int MaxLevelCount
        {
            get
            {
                return this.GetValue<int>("MaxLevelCount");
            }

            set
            {
                this["MaxLevelCount"] = value;
            }
        }

        /// <summary>
        /// 	Gets or sets the separator used to separate each level in the value.
        /// </summary>
        /// <value> The separator used to separate each level in the value. </value>
        [MetadataProperty(DefaultValue = ";")]
        public string SeparatorTreeLevels
        {
            get
            {
                return this.GetValue<string>("SeparatorTreeLevels");
            }

            set
            {
                this["SeparatorTreeLevels"] = value;
            }
        }

        /// <summary>
        /// Identifies the function set on the screen by means of its full qualified name.
        /// </summary>
        /// <value>The function set.</value>
        [CanBeNull]
        public FunctionSet FunctionSet
        {
            get
            {
                FunctionSet functionSet = this.GetChild<FunctionSet>("FunctionSet");
                return (functionSet);
            }

            set
            {
                this.SetChild(value, "FunctionSet");
            }
        }

        /// <summary>
        /// Gets or sets the function set partner identifier.
        /// </summary>
        /// <value>The function set partner identifier.</value>
        [MetadataProperty]
        public string FunctionSetPartnerId
        {
            get
            {
                return this.GetValue<string>("FunctionSetPartnerId");
            }

            set
            {
                this["FunctionSetPartnerId"] = value;
            }
        }

        /// <summary>
        /// Gets or sets the function set package identifier.
        /// </summary>
        /// <value>The function set package identifier.</value>
        [MetadataProperty]
        public string FunctionSetPackageId
        {
            get
            {
                return this.GetValue<string>("FunctionSetPackageId");
            }

            set
            {
                this["FunctionSetPackageId"] = value;
            }
        }

        /// <summary>
        /// Gets or sets the function set name.
        /// </summary>
        /// <value>The function set name.</value>
        [MetadataProperty]
        public string FunctionSetName
        {
            get
            {
                return this.GetValue<string>("FunctionSetName");
            }

            set
            {
                this["FunctionSetName"] = value;
            }
        }

        /// <summary>
        /// Gets the function set full name.
        /// </summary>
        /// <value>The function set full name.</value>
        public string FunctionSetFullName
        {
            get
            {
                string result = "";
                // Empty unless name, partner ID and package ID are all set.
                if (!string.IsNullOrEmpty(this.FunctionSetName) && !string.IsNullOrEmpty(this.FunctionSetPartnerId) && !string.IsNullOrEmpty(this.FunctionSetPackageId))
                {
                    result = Formatting.BuildMetadataSolutionKey(this.FunctionSetName, this.FunctionSetPartnerId, this.FunctionSetPackageId);
                }

                return result;
            }
        }

        /// <summary>
        /// 	Gets or sets the function set activation list
        /// </summary>
        /// <value> The function set activation list. </value>
        [MetadataProperty]
        public FunctionSetActivations FunctionSetActivationList
        {
            get
            {
                // Never null to callers: a missing child is supplied as an empty list.
                FunctionSetActivations activations = this.GetChild<FunctionSetActivations>("FunctionSetActivationList", () => new FunctionSetActivations());
                return (activations);
            }

            set
            {
                this.SetChild(value, "FunctionSetActivationList");
            }
        }

        /// <summary>
        /// 	Gets or sets the part's field list.
        /// </summary>
        /// <value> The part's field list. </value>
        [MetadataProperty]
        public TreePartFields Fields
        {
            get
            {
                // An empty field list is returned when none is stored, so the null check on Fields
                // during validation does not fire through this getter.
                TreePartFields fields = this.GetChild<TreePartFields>("Fields", () => new TreePartFields());
                return (fields);
            }

            set
            {
                this.SetChild(value, "Fields");
            }
        }

        /// <summary>
        /// 	Gets or sets the button list.
        /// </summary>
        /// <value> The button list. </value>
        public ExportButtons ExportButtons
        {
            get
            {
                ExportButtons buttons = this.GetChild<ExportButtons>("ExportButtons", () => new ExportButtons());
                return (buttons);
            }

            set
            {
                this.SetChild(value, "ExportButtons");
            }
        }

        /// <summary>
        /// 	Gets or sets the action to be used when reading the data.
        /// </summary>
        /// <value> The read mode. </value>
        public Enumerations.ListPartReadMode ReadMode
        {
            get
            {
                // Stored under "Mode", not "ReadMode"; the metadata key and the property name
                // differ.
                return (this.GetValue<Enumerations.ListPartReadMode>("Mode"));
            }

            set
            {
                this["Mode"] = value;
            }
        }

        /// <summary>
        /// Get or set if the child nodes should be loaded with the root nodes 
        /// or loaded when expanding a node.
        /// </summary>
        /// <value>If child nodes are loaded with root nodes or when expanding a node.</value>
        [MetadataProperty]
        public bool LoadSubNodesOnExpand
        {
            get
            {
                return (this.GetValue<bool>("LoadSubNodesOnExpand"));
            }
            
            set
            {
                this["LoadSubNodesOnExpand"] = value;
            }
        }
        
        /// <summary>
        /// 	Gets or sets a value indicating whether or not to display the searching control.
        /// </summary>
        /// <value> Whether to display the searching control. </value>
        public bool? ShowSearchControl
        {
            get
            {
                // Nullable so "not set" stays distinct from false; callers decide the default.
                return (this.GetValue<bool?>("ShowSearchControl"));
            }

            set
            {
                this["ShowSearchControl"] = value;
            }
        }

        /// <summary>
        /// Gets or sets the name of the drag drop assembly.
        /// </summary>
        /// <value>The name of the drag drop assembly.</value>
        [MetadataProperty]
        public string DragDropAssemblyName
        {
            get
            {
                return (this.GetValue<string>("DragDropAssemblyName"));
            }

            set
            {
                this["DragDropAssemblyName"] = value;
            }
        }

        /// <summary>
        /// Gets or sets the name of the class containing the implementation
        /// of the drag&amp;drop interface to be used with this tree part.
        /// </summary>
        /// <value>The name of the drag drop class.</value>
        [MetadataProperty]
        public string DragDropClassName
        {
            get
            {
                return (this.GetValue<string>("DragDropClassName"));
            }

            set
            {
                this["DragDropClassName"] = value;
            }
        }

        /// <summary>
        /// Validates this instance.
        /// </summary>
        public override void Validate()
        {
            // Runs the base checks first, then each property in turn; the first failure throws and
            // later properties go unchecked.
            base.Validate();
            this.Validate("DataSourcePartnerId");
            this.Validate("DataSourcePackageId");
            this.Validate("DataSourceName");
            this.Validate("DataStructurePartnerId");
            this.Validate("DataStructurePackageId");
            this.Validate("DataStructureName");
            this.Validate("IsSelectableDefinedByField");
            this.Validate("ChildCountDefinedByField");
            this.Validate("IconFieldName");
            this.Validate("IdFieldName");
            this.Validate("ParentIdFieldName");
            this.Validate("RootLevelName");
            this.Validate("RootLevelValue");
            this.Validate("MaxLevelCount");
            this.Validate("SeparatorTreeLevels");
            this.Validate("FunctionSetPartnerId");
            this.Validate("FunctionSetPackageId");
            this.Validate("FunctionSetName");
            this.Validate("FunctionSetActivationList");
        }

        /// <summary>
        /// Evaluates the validation without throwing an exception.
        /// </summary>
        /// <returns>a sorted list of validation exception which was involved with failure validation.</returns>
        public override SortedList<string, ValidationException> EvalValidate()
        {
            // Collects every failure instead of stopping at the first one, starting from the base
            // errors.
            SortedList<string, ValidationException> errors = base.EvalValidate();
            this.EvalValidate(errors, "DataSourcePartnerId");
            this.EvalValidate(errors, "DataSourcePackageId");
            this.EvalValidate(errors, "DataSourceName");
            this.EvalValidate(errors, "DataStructurePartnerId");
            this.EvalValidate(errors, "DataStructurePackageId");
            this.EvalValidate(errors, "DataStructureName");
            this.EvalValidate(errors, "IsSelectableDefinedByField");
            this.EvalValidate(errors, "ChildCountDefinedByField");
            this.EvalValidate(errors, "IconFieldName");
            this.EvalValidate(errors, "IdFieldName");
            this.EvalValidate(errors, "ParentIdFieldName");
            this.EvalValidate(errors, "RootLevelName");
            this.EvalValidate(errors, "RootLevelValue");
            this.EvalValidate(errors, "MaxLevelCount");
            this.EvalValidate(errors, "SeparatorTreeLevels");
            this.EvalValidate(errors, "FunctionSetPartnerId");
            this.EvalValidate(errors, "FunctionSetPackageId");
            this.EvalValidate(errors, "FunctionSetName");
            this.EvalValidate(errors, "FunctionSetActivationList");
            return errors;
        }

        /// <summary>
        /// Validates this instance for given property or child.
        /// </summary>
        /// <param name="propertyName">The name of the property or child element.</param>
        /// <exception cref="ValidationException">Thrown if failed to pass validation on this element and there are child elements to parse.</exception>
        public override void Validate(string propertyName)
        {
            base.Validate(propertyName);
            switch (propertyName)
            {
                case "Type":
                    // Guards against a wrapped container whose stored Type is not Tree.
                    if (this.Type != Enumerations.PartType.Tree)
                    {
                        throw new ValidationException(propertyName, this.Type);
                    }

                    break;
                case "DataSourcePartnerId":
                    // Source and structure exclude each other: when no structure partner ID is
                    // set, the source one is required and at most 10 characters; when it is set, a
                    // source partner ID is an error.
                    if (string.IsNullOrEmpty(this.DataStructurePartnerId))
                    {
                        ValidationHelper.NullValidation(propertyName, this.DataSourcePartnerId);
                        ValidationHelper.StringLengthValidation(propertyName, this.DataSourcePartnerId, 10);
                    }
                    else
                    {
                        if (!string.IsNullOrEmpty(this.DataSourcePartnerId))
                        {
                            throw new ValidationException(propertyName, this.DataSourcePartnerId, Resources.OnlyDataSourceOrDataStructureAllowed);
                        }
                    }

                    break;
                case "DataSourcePackageId":
                    // Same exclusion for package IDs, with a limit of 20 characters.
                    if (string.IsNullOrEmpty(this.DataStructurePackageId))
                    {
                        ValidationHelper.NullValidation(propertyName, this.DataSourcePackageId);
                        ValidationHelper.StringLengthValidation(propertyName, this.DataSourcePackageId, 20);
                    }
                    else
                    {
                        if (!string.IsNullOrEmpty(this.DataSourcePackageId))
                        {
                            throw new ValidationException(propertyName, this.DataSourcePackageId, Resources.OnlyDataSourceOrDataStructureAllowed);
                        }
                    }

                    break;
                case "DataSourceName":
                    // Same exclusion for names; the name must also pass the shared name rules.
                    if (string.IsNullOrEmpty(this.DataStructureName))
                    {
                        ValidationHelper.NullValidation(propertyName, this.DataSourceName);
                        ValidationHelper.ValidateName(propertyName, this.DataSourceName, true);
                    }
                    else
                    {
                        if (!string.IsNullOrEmpty(this.DataSourceName))
                        {
                            throw new ValidationException(propertyName, this.DataSourceName, Resources.OnlyDataSourceOrDataStructureAllowed);
                        }
                    }

                    break;
                case "DataStructurePartnerId":
                    // Mirror of the data source check, so exactly one of the pair is required and
                    // both together fail from either side.
                    if (string.IsNullOrEmpty(this.DataSourcePartnerId))
                    {
                        ValidationHelper.NullValidation(propertyName, this.DataStructurePartnerId);
                        ValidationHelper.StringLengthValidation(propertyName, this.DataStructurePartnerId, 10);
                    }
                    else
                    {
                        if (!string.IsNullOrEmpty(this.DataStructurePartnerId))
                        {
                            throw new ValidationException(propertyName, this.DataStructurePartnerId, Resources.OnlyDataSourceOrDataStructureAllowed);
                        }
                    }

                    break;
                case "DataStructurePackageId":
                    if (string.IsNullOrEmpty(this.DataSourcePackageId))
                    {
                        ValidationHelper.NullValidation(propertyName, this.DataStructurePackageId);
                        ValidationHelper.StringLengthValidation(propertyName, this.DataStructurePackageId, 20);
                    }
                    else
                    {
                        if (!string.IsNullOrEmpty(this.DataStructurePackageId))
                        {
                            throw new ValidationException(propertyName, this.DataStructurePackageId, Resources.OnlyDataSourceOrDataStructureAllowed);
                        }
                    }

                    break;
                case "DataStructureName":
                    if (string.IsNullOrEmpty(this.DataSourceName))
                    {
                        ValidationHelper.NullValidation(propertyName, this.DataStructureName);
                        ValidationHelper.ValidateName(propertyName, this.DataStructureName, true);
                    }
                    else
                    {
                        if (!string.IsNullOrEmpty(this.DataStructureName))
                        {
                            throw new ValidationException(propertyName, this.DataStructureName, Resources.OnlyDataSourceOrDataStructureAllowed);
                        }
                    }

                    break;
                case "IsSelectableDefinedByField":
                    // Optional, but at most 50 characters when given.
                    ValidationHelper.StringLengthValidation("IsSelectableDefinedByField", this.IsSelectableDefinedByField, 50);
                    break;
                case "ChildCountDefinedByField":
                    ValidationHelper.StringLengthValidation("ChildCountDefinedByField", this.ChildCountDefinedByField, 50);
                    break;
                case "IconFieldName":
                    ValidationHelper.StringLengthValidation("IconFieldName", this.IconFieldName, 50);
                    break;
                case "IdFieldName":
                    ValidationHelper.NullValidation("IdFieldName", this.IdFieldName);
                    ValidationHelper.StringLengthValidation("IdFieldName", this.IdFieldName, 50);
                    // The ID field must name an entry of Fields; a name with no matching field
                    // fails with the field name as the key.
                    if (this.Fields == null)
                    {
                        throw new ValidationNullException("Fields");
                    }

                    TreePartField field = this.Fields.TryGetItem(this.IdFieldName);
                    if (field == null)
                    {
                        throw new ValidationNullException(this.IdFieldName);
                    }

                    break;
                case "ParentIdFieldName":
                    // The parent ID field, and the ID field too, must both exist in Fields, so
                    // validating this property alone also catches a missing ID field.
                    ValidationHelper.NullValidation("ParentIdFieldName", this.ParentIdFieldName);
                    ValidationHelper.StringLengthValidation("ParentIdFieldName", this.ParentIdFieldName, 50);
                    if (this.Fields == null)
                    {
                        throw new ValidationNullException("Fields");
                    }

                    TreePartField parentField = this.Fields.TryGetItem(this.ParentIdFieldName);
                    if (parentField == null)
                    {
                        throw new ValidationNullException("ParentIdFieldName");
                    }

                    ValidationHelper.NullValidation("IdFieldName", this.IdFieldName);
                    TreePartField idField = this.Fields.TryGetItem(this.IdFieldName);
                    if (idField == null)
                    {
                        throw new ValidationNullException("IdFieldName");
                    }

                    break;
                case "RootLevelName":
                    ValidationHelper.StringLengthValidation(propertyName, this.RootLevelName, 50);
                    break;
                case "RootLevelValue":
                    // With no root level name, the root value must be left empty; once a name is
                    // given, the value and an existing ID field become required.
                    if (string.IsNullOrEmpty(this.RootLevelName))
                    {
                        ValidationHelper.NotNullValidation(propertyName, this.RootLevelValue);
                    }
                    else
                    {
                        ValidationHelper.NullValidation(propertyName, this.RootLevelValue);
                        ValidationHelper.NullValidation("IdFieldName", this.IdFieldName);
                        // Fields is used here without the null check made in the other cases.
                        TreePartField rootLevelIdField = this.Fields.TryGetItem(this.IdFieldName);
                        if (rootLevelIdField == null)
                        {
                            throw new ValidationNullException("IdFieldName");
                        }
                    }

                    break;
                case "MaxLevelCount":
                    // Negative values fail; zero stays allowed and means no limit.
                    ValidationHelper.ValidateNegativeValue(propertyName, this.MaxLevelCount);
                    break;
                case "SeparatorTreeLevels":
                    ValidationHelper.NullValidation("SeparatorTreeLevels", this.SeparatorTreeLevels);
                    // The separator must be exactly one character: null fails above and this check
                    // limits it to one.
                    ValidationHelper.StringLengthValidation("SeparatorTreeLevels", this.SeparatorTreeLevels, 1);
                    break;
            }
        }

        /// <summary>
        /// Overriden to string method.
        /// </summary>
        /// <returns>String representation of this instance.</returns>
        public override string ToString()
        {
            // KeyValue comes from the base class.
            return string.Format("TreePart: Name={0}, KeyValue={1}", this.Name, this.KeyValue);
        }
    }
}
