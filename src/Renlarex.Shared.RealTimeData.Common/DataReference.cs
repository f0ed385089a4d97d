using System;
using System.Collections.Generic;
using System.Linq;
using System.Xml.Serialization;
using Renlarex.Core.Data;
using Renlarex.Core.Tools;
using Renlarex.Shared.RealTimeData.Common.Exceptions;
using Renlarex.Shared.RealTimeData.Common.MetadataSchema;
using Renlarex.Shared.RealTimeData.Common.Properties;
using Renlarex.Shared.RealTimeData;
using Renlarex.Shared.RealTimeData.Common.SDataContractAttributes;

namespace Renlarex.Shared.RealTimeData.Common
{
	/// <summary>Summary of data reference description for example of DataGrids.</summary>

    [Serializable]
    [MetadataType]
	public class DataReference : LicensedElement
	{
	    /// <summary>
	    /// Five values are filled by Initialize, so the property capacity is raised by this many;
	    /// keep it equal to the number of Fill calls there.
	    /// </summary>
	    private const int DefaultValuesCount = 5;

	    /// <summary>Initializes an instance of the <see cref="DataReference" /> class.</summary>
		public DataReference():this(0, 0)
		{
		}

        /// <summary>Initializes an instance of the <see cref="DataReference" /> class.</summary>
        /// <param name="capacity">Default capacity of properties</param>
        /// <param name="childrenCapacity">Default capacity of children</param>
        public DataReference(int capacity, int childrenCapacity):base(capacity + DefaultValuesCount, childrenCapacity)
        {
            // Only the capacity constructors apply defaults; the container constructor keeps
            // existing values.
            Initialize();
        }
	    
		/// <summary>Initializes an instance of the <see cref="DataReference" /> class.</summary>
        /// <param name="container">An object that implements the <see cref="IDataContainerElement" /> interface.</param>
        public DataReference(IDataContainerElement container)
            : base(container)
        {
            // Key elements must be set here as well, because this path skips Initialize.
            SetKeyElements(_keyElements);
        }

	    /// <summary>
	    /// The two license flag fields start at 0 and the three boolean options start at false.
	    /// </summary>
	    private void Initialize()
	    {
            SetKeyElements(_keyElements);
            Fill("UseDistinct", false);
            Fill("IsSelectionMandatory", false);
            Fill("IsMultiselectAllowed", false);
            Fill("LicenseOptionFlags", 0);
            Fill("SageLicenseOptionFlags", 0);
        }

        /// <summary>
        /// Data references ignore countries: the getter always reports All and assignments are
        /// discarded.
        /// </summary>
        public override ComparableEnum<Enumerations.Country> Country
        {
            get { return Enumerations.Country.All; }
            set { }
        }

        /// <summary>Specifies the name of the data reference.</summary>
        /// <value><code>string</code>The Name.</value>
        [MetadataProperty(IsIndex = true)]
        public string Name
        {
            get { return GetValue<string>("Name"); }
            set
            {
                this["Name"] = value; 
                // Name is part of the key, so the cached key value is refreshed after each rename.
                OnKeyChanged();
            }
        }

        /// <summary>Specifies the title of the data reference.</summary>
        /// <value><code>string</code>The Title.</value>
        [SDataProperty(IsLocalized = true)]
        [MetadataProperty(IsIndex = true, IsLocalizable = true)]
        public string Title
        {
            get { return GetValue<string>("Title"); }
            set { this["Title"] = value; }
        }

        /// <summary>Specifies the name of the group that this data reference belongs to.</summary>
        /// <value>The group.</value>
        [MetadataProperty(IsIndex = true)]
        public string GroupName
        {
            get { return GetValue<string>("GroupName"); }
            set { this["GroupName"] = value; }
        }

        /// <summary>Gets or sets the optional group of the data reference.</summary>
        /// <value><c>Group</c> The group.</value>
        public Group Group
        {
            get { return GetChild<Group>(); }
            set { SetChild<Group>(value); }
        }

        /// <summary>Specifies the name of the key attribute.</summary>
        /// <value><code>string</code>The name of the key attribute.</value>
        [MetadataProperty]
        public string KeyFieldName
        {
            get { return GetValue<string>("KeyFieldName"); }
            set { this["KeyFieldName"] = value; }
        }

        /// <summary>Specifies the name of the attribute that is used to look up the indentation level for hierarchical data.</summary>
        /// <value><code>string</code>The name of the indentation attribute.</value>
        [MetadataProperty]
        public string IndentationFieldName
        {
            get { return GetValue<string>("IndentationFieldName"); }
            set { this["IndentationFieldName"] = value; }
        }

        /// <summary>Specifies whether the selection is mandatory.</summary>
        /// <value><code>bool</code><c>true</c> The selection must not be empty. <c>false</c> If selection is empty.</value>
        [MetadataProperty]
        public bool IsSelectionMandatory
        {
            get { return GetValue<bool>("IsSelectionMandatory"); }
            set { this["IsSelectionMandatory"] = value; }
        }

        /// <summary>Specifies whether this data reference is extensible.</summary>
        /// <value>This value is true, when an extension of this data reference exists, otherwise it is false.</value>
        [MetadataProperty]
        public bool IsExtensible
        {
            get { return GetValue<bool>("IsExtensible"); }
            set { this["IsExtensible"] = value; }
        }

        /// <summary>Specifies whether more than one record can be selected.</summary>
        /// <value><c>true</c>if multiselect is allowed, otherwise <c>false</c>.</value>
        [MetadataProperty]
        public bool IsMultiselectAllowed
        {
            get { return GetValue<bool>("IsMultiselectAllowed"); }
            set { this["IsMultiselectAllowed"] = value; }
        }

        /// <summary>Specifies whether the affected GlobalDatabase should be used.</summary>
        /// <value><c>true</c> The global database should be used. <c>false</c> Else.</value>
        [MetadataProperty]
        public bool UseGlobalDatabase
        {
            get { return GetValue<bool>("UseGlobalDatabase"); }
            set { this["UseGlobalDatabase"] = value; }
        }

        /// <summary>Specifies a comma-separated list of tables and table aliases to use to perform the fetch.</summary>
        /// <value>The tables.</value>
        /// <example>tblCustomer c, tblCustomerContact cc</example>
        [MetadataProperty]
        public string Tables
        {
            get { return GetValue<string>("Tables"); }
            set { this["Tables"] = value; }
        }

        /// <summary>Specifies whether to use DISTINCT to request data from the server.</summary>
        /// <c>true</c> Distinct mode. <c>false</c> Normal.
        /// <value>The use distinct.</value>
        [MetadataProperty]
        public bool UseDistinct
        {
            get { return GetValue<bool>("UseDistinct"); }
            set { this["UseDistinct"] = value; }
        }

        /// <summary>Specifies a WHERE clause that will be used, if the data are fetched into client.</summary>
        /// <value>The where clause.</value>
        [MetadataProperty]
        public string WhereClause
        {
            get { return GetValue<string>("WhereClause"); }
            set { this["WhereClause"] = value; }
        }

        /// <summary>Specifies a GROUP BY clause that will be used, if the data are fetched into client.</summary>
        /// <c>"VATCode"</c> or <c>"VATCode, VATItemCode, Origin"</c>
        /// <value>The group by clause.</value>
        [MetadataProperty]
        public string GroupBy
        {
            get { return GetValue<string>("GroupBy"); }
            set { this["GroupBy"] = value; }
        }

        /// <summary>Specifies the name of the field that is used for sorting.</summary>
        /// <value><code>string</code>The name of the sort attribute.</value>
        [MetadataProperty]
        public string SortFieldName
        {
            get { return GetValue<string>("SortFieldName"); }
            set { this["SortFieldName"] = value; }
        }

        /// <summary>Specifies the partner ID of the <c>BusinessProcess</c> related to this <c>DataReference</c>.</summary>
        /// <value><c>string</c> A 10 char partner ID of the class library or <c>null</c>.</value>
        [MetadataProperty]
        public string BusinessProcessPartnerId
        {
            get { return GetValue<string>("BusinessProcessPartnerId"); }
            set { this["BusinessProcessPartnerId"] = value; }
        }

        /// <summary>Specifies the package ID of the <c>BusinessProcess</c> related to this <c>DataReference</c>.</summary>
        /// <value><c>string</c> A 20 character package ID or <c>null</c>.</value>
        [MetadataProperty]
        public string BusinessProcessPackageId
        {
            get { return GetValue<string>("BusinessProcessPackageId"); }
            set { this["BusinessProcessPackageId"] = value; }
        }

        /// <summary>Specifies the name of the business process related to this data reference.</summary>
        /// <value><c>string</c> A name of a business process or <c>null</c> </value>
        [MetadataProperty]
        public string BusinessProcessName
        {
            get { return GetValue<string>("BusinessProcessName"); }
            set { this["BusinessProcessName"] = value; }
        }

        /// <summary>Specifies the business process current order no. before.</summary>
        /// <value><c>string</c> Current order before name</value>
        [MetadataProperty]
        public string BusinessProcessOrderBefore
        {
            get { return GetValue<string>("BusinessProcessOrderBefore"); }
            set { this["BusinessProcessOrderBefore"] = value; }
        }

        /// <summary>Specifies the <c>BusinessProcess</c> related to this <c>DataReference</c>.</summary>
        /// <value><c>BusinessProcess</c> the Value business process</value>
        public BusinessProcess BusinessProcess
        {
            get { return GetChild<BusinessProcess>(); }
            set { SetChild(value); }
        }

        /// <summary>Gets or sets the possible business process parameters.</summary>
        /// <value>The business process parameters.</value>
        [MetadataProperty]
        public BusinessProcessParameters BusinessProcessParameters
        {
            // Read access creates and stores an empty collection when none exists, so callers
            // never receive null here.
            get { return GetChild("BusinessProcessParameters", () => { return new BusinessProcessParameters(); }); }
            set { SetChild(value); }
        }

        /// <summary>Specifies a collection of data reference fields which describe each column of the data reference.</summary>
        /// <value><c>DataReferenceFields</c>The fields.</value>
        [MetadataProperty(IsLocalizable = true)]
        public DataReferenceFields Fields
        {
            get { return GetChild("Fields", () => { return new DataReferenceFields(); }); }
            set { SetChild(value); }
        }

        /// <summary>Validates this entire data reference object</summary>
        /// <exception cref="ValidationException">Validation of this data reference failed.</exception>
        public override void Validate()
        {
            Validate("PartnerId");
            Validate("PackageId");
            Validate("Name");
            Validate("Title");
            Validate("GroupName");
            Validate("KeyFieldName");
            Validate("Tables");
            Validate("SortFieldName");
            Validate("BusinessProcessPartnerId");
            Validate("BusinessProcessPackageId");
            Validate("BusinessProcessName");
            Validate("IndentationFieldName");

            // Property checks run before the base so that field errors on the properties surface
            // first.
            base.Validate();

            // Validate Fields
            // There must be at least one field in this data depiction.
            if (Fields == null || Fields.Count == 0)
            {
                // At least one field is required, since key, sort and indentation names are all
                // looked up in Fields.
                throw new ValidationRequiredCollectionEmptyException("Fields");
            }
            else
            {
                // An empty IndentationFieldName counts as found, so no field has to match it.
                bool indentationFieldNameFound = String.IsNullOrEmpty(IndentationFieldName);
                foreach (var field in Fields)
                {
                    field.Validate();

                    // Validate Order
                    if (field.Order != null && field.Order.Count > 0)
                    {
                        field.Order.ForEach(order =>
                                                {
                                                    // Each order name has to be one of this reference's
                                                    // field names, compared ignoring case.
                                                    ValidateContainingField(String.Join(".", "Order", "Name"), order.Name);
                                                                                    });
                    }

                    // Test for existence of IndentationFieldName
                    if (!indentationFieldNameFound && field.Name.Equals(IndentationFieldName))
                    {
                        indentationFieldNameFound = true;
                    }
                }

                if (!indentationFieldNameFound)
                {
                    throw new ValidationException("IndentationFieldName", IndentationFieldName,
                                                  Resources.Error_FieldNotInFields);                    
                }

                // Nur erlaubt wenn Tables angegeben ist, anderenfalls gibt es ein Inkonsistentes Dataset, welches sich nicht
                // über die BPO laden lässt oder eine Exception in der Tabelle erzeugt. In diesem Fall ist der wert von SqlQuery 
                // ebenfalls leer.
                if (String.IsNullOrEmpty(Tables))
                {
                    // Without Tables no field may carry an SqlQuery, because the dataset would be
                    // inconsistent and fail to load or throw.
                    if (Fields.Where(p => !String.IsNullOrEmpty(p.SqlQuery)).Count() > 0)
                    {
                        throw new ValidationException(String.Join(".", "Fields", "SqlQuery"), Fields,   String.Format("Because {0} is empty, the value of {1} in any field must be empty.", "Tables", "SqlQuery") );
                    }
                }
            }
        }

        /// <summary>Method for evaluation validation.</summary>
        public override SortedList<string, ValidationException> EvalValidate()
        {
            var evalValidationErrors = base.EvalValidate();

            EvalValidate(evalValidationErrors, "PartnerId");
            EvalValidate(evalValidationErrors, "PackageId");
            EvalValidate(evalValidationErrors, "Name");
            EvalValidate(evalValidationErrors, "Title");
            EvalValidate(evalValidationErrors, "GroupName");
            EvalValidate(evalValidationErrors, "KeyFieldName");
            EvalValidate(evalValidationErrors, "Tables");
            EvalValidate(evalValidationErrors, "SortFieldName");
            EvalValidate(evalValidationErrors, "BusinessProcessPartnerId");
            EvalValidate(evalValidationErrors, "BusinessProcessPackageId");
            EvalValidate(evalValidationErrors, "BusinessProcessName");
            EvalValidate(evalValidationErrors, "IndentationFieldName");

            // Validate Fields
            // There must be at least one field in this data depiction.
            if (Fields == null || Fields.Count == 0)
            {
                AddValidationError(evalValidationErrors, new ValidationRequiredCollectionEmptyException("Fields"));
            }
            else
            {
                bool indentationFieldNameFound = String.IsNullOrEmpty(IndentationFieldName);

                // Per-field errors are gathered under "Fields" instead of stopping at the first
                // failing field.
                ExecuteEvalValidateForList(evalValidationErrors, "Fields", Fields.ToList(), item =>
                                                                                                {
                    SortedList<string, ValidationException> list = item.EvalValidate();
                    // Validate Order
                    if (item.Order != null && item.Order.Count > 0)
                    {
                        // Order errors go into the field's own list, so they are reported under
                        // that field.
                        ExecuteValidateForList(list, "Order", item.Order.ToList(), order => EvalValidateContainingField("Name", order.Name));
                    }

                    // Test for existence of IndentationFieldName
                    if (!indentationFieldNameFound && item.Name.Equals(IndentationFieldName))
                    {
                        indentationFieldNameFound = true;
                    }

                    return list;
                });

                if (!indentationFieldNameFound)
                {
                    AddValidationError(evalValidationErrors, new ValidationException("IndentationFieldName", IndentationFieldName,
                                                  Resources.Error_FieldNotInFields));
                }

                // Nur erlaubt wenn Tables angegeben ist, anderenfalls gibt es ein Inkonsistentes Dataset, welches sich nicht
                // über die BPO laden lässt oder eine Exception in der Tabelle erzeugt. In diesem Fall ist der wert von SqlQuery 
                // ebenfalls leer.
                if (String.IsNullOrEmpty(Tables))
                {
                    if (Fields.Where(p => !String.IsNullOrEmpty(p.SqlQuery)).Count() > 0)
                    {
                        // The key here is built with "[]." as separator, so it reads differently
                        // from the "Fields.SqlQuery" key used by Validate.
                        AddValidationError(evalValidationErrors, new ValidationException(String.Join("[].", "Fields", "SqlQuery"), Fields, String.Format("Because {0} is empty, the value of {1} in any field must be empty.", "Tables", "SqlQuery")));
                    }
                }
            }

            return evalValidationErrors;
        }

        /// <summary>Validates the given property</summary>
        /// <exception cref="ValidationException">Validation of this <c>DataReference</c> object failed.</exception>
        public override void Validate(string propertyName)
        {
            base.Validate(propertyName);

            switch (propertyName)
            {
                case "Name":
                    // The third argument marks Name as required, as the same flag for
                    // BusinessProcessName depends on Tables.
                    ValidationHelper.ValidateName("Name", Name, true);
                    break;

                case "Title":
                    ValidationHelper.NullValidation("Title", Title);
                    ValidationHelper.StringLengthValidation("Title", Title, MetadataConstants.MaxTitleLength);
                    break;

                case "GroupName":
                    ValidationHelper.ValidateName("GroupName", GroupName, true);
                    break;

                case "KeyFieldName":
                    ValidationHelper.NullValidation("KeyFieldName", KeyFieldName);
                    ValidationHelper.ValidateName("KeyFieldName", KeyFieldName, false);
                    // The key field must be one of the defined fields, compared ignoring case.
                    this.ValidateContainingField("KeyFieldName", KeyFieldName);
                    break;

                case "Tables":
                    // Tables is only required when there is also no business process name; either
                    // source is enough.
                    if (String.IsNullOrEmpty(Tables) && String.IsNullOrEmpty(this.BusinessProcessName))
                    {
                        ValidationHelper.NullValidation("Tables", Tables);
                    }
                    break;

                case "SortFieldName":
                    // With no fields there is nothing to check the sort field against, so the
                    // check is skipped; Validate reports the empty list separately.
                    if (Fields.Count > 0)
                    {
                        ValidationHelper.ValidateName("SortFieldName", SortFieldName, true);
                        this.ValidateContainingField("SortFieldName", SortFieldName);
                    }
                    break;

                case "BusinessProcessPartnerId":
                    // The business process partner id is only required when Tables is empty; the
                    // 10-character limit always applies.
                    if (String.IsNullOrEmpty(Tables))
                    {
                        ValidationHelper.NullValidation("BusinessProcessPartnerId", BusinessProcessPartnerId);
                    }
                    ValidationHelper.StringLengthValidation("BusinessProcessPartnerId", BusinessProcessPartnerId, 10);
                    break;

                case "BusinessProcessPackageId":
                    // The business process package id is only required when Tables is empty; the
                    // 20-character limit always applies.
                    if (String.IsNullOrEmpty(Tables))
                    {
                        ValidationHelper.NullValidation("BusinessProcessPackageId", BusinessProcessPackageId);
                    }
                    ValidationHelper.StringLengthValidation("BusinessProcessPackageId", BusinessProcessPackageId, 20);
                    break;

                case "BusinessProcessName":
                    // The name is required only when Tables is empty, so either Tables or a
                    // business process has to be given.
                    ValidationHelper.ValidateName("BusinessProcessName", BusinessProcessName, String.IsNullOrEmpty(Tables));
                    break;

                case "IndentationFieldName":
                    // The resource text is read once before the loop rather than for each failing
                    // field.
                    var errorMessage = Resources.Error_FieldNotInFields; // KEEP THIS LINE; Only translate once!
                    var hasOne = String.IsNullOrEmpty(IndentationFieldName); // If it's empty; no validation!
                    // A null Fields leaves hasOne false, so a set IndentationFieldName then fails.
                    if (Fields != null)
                    {
                        foreach (var field in Fields)
                        {
                            if (!hasOne && field.Name.Equals(IndentationFieldName))
                            {
                                hasOne = true;
                            }
                        }
                    }
                    if (!hasOne)
                    {
                        throw new ValidationException("IndentationFieldName", IndentationFieldName,
                                                      errorMessage);
                    }
                    break;
            }
        }

        /// <summary>
        /// Empty names are accepted; otherwise the name must match a field ignoring case or
        /// validation throws.
        /// </summary>
        private void ValidateContainingField(string propertyName, string fieldName)
        {
            if (!String.IsNullOrEmpty(fieldName) && !Fields.Any(p => p.Name.EqualsIgnCase(fieldName)))
            {
                throw new ValidationFieldNotFoundException(propertyName, fieldName);
            }
        }


        /// <summary>
        /// Returns null when the name is empty or found, so callers can collect the error instead
        /// of catching it.
        /// </summary>
        private ValidationFieldNotFoundException EvalValidateContainingField(string propertyName, string fieldName)
        {
            if (!String.IsNullOrEmpty(fieldName) && !Fields.Any(p => p.Name.EqualsIgnCase(fieldName)))
            {
                
                return new ValidationFieldNotFoundException(propertyName, fieldName);
            }

            return null;
        }


        /// <summary>Returns a string that represents the current object.</summary>
        /// <returns>A string that represents the current object.</returns>
        /// <filterpriority>2</filterpriority>
        public override string ToString()
        {
            return String.Format("DataReference: Name={0}, KeyValue={1}", Name, KeyValue);
        }

	    /// <summary>
	    /// The key is Name, PartnerId and PackageId, the same elements Message uses.
	    /// </summary>
	    private static readonly string[] _keyElements = new string[] { "Name", "PartnerId", "PackageId" };

	}
}
