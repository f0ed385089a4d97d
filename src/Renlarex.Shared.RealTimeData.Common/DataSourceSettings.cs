namespace Renlarex.Shared.RealTimeData.Common
{
    using System;
    using System.Collections.Generic;

    using Renlarex.Core.ComponentModel;
    using Renlarex.Core.Data;
    using Renlarex.Shared.RealTimeData.Common.Exceptions;
    using Renlarex.Shared.RealTimeData.Common.MetadataSchema;

    /// <summary>
    /// Data source setting element. Specify a data source such as database table, view or script
    /// </summary>
    [Serializable]
    [MetadataType]
    public class DataSourceSettings : LicensedElement
    {
        /// <summary>
        /// Added to the requested capacity to make room for the stored defaults, for example 0 + 6
        /// = 6 properties for a new instance.
        /// </summary>
        private const int DefaultValuesCount = 6;
        /// <summary>
        /// A data source is identified by its name together with partner and package. The same name
        /// may appear again under another package.
        /// </summary>
        private static readonly string[] _keyElements = new[] { "Name", "PartnerId", "PackageId" };

        /// <summary>
        /// Initializes a new instance of the DataSourceSettings class.
        /// </summary>
        public DataSourceSettings()
            : this(0, 0)
        {
        }

        /// <summary>
        /// Initializes a new instance of the DataSourceSettings class with a
        /// given capacity and child capacity.
        /// </summary>
        /// <param name="capacity">
        /// The maximal count of properties this container can store at start
        /// (including the ones from the base class).
        /// </param>
        /// <param name="childrenCapacity">
        /// The maximal count of child containers this container can store at
        /// start.
        /// </param>
        public DataSourceSettings(int capacity, int childrenCapacity)
            : base(capacity + DefaultValuesCount, childrenCapacity)
        {
            // Only new containers get defaults. The wrapping constructor keeps whatever the
            // wrapped container holds.
            this.Initialize();
        }

        /// <summary>
        /// Initializes a new instance of the DataSourceSettings class with the given
        /// 'IDataContainerElement' to be wrapped and delegated to.
        /// </summary>
        /// <param name="container">
        /// The container this container will delegate its work to.
        /// </param>
        public DataSourceSettings(IDataContainerElement container)
            : base(container)
        {
            this.SetKeyElements(_keyElements);
        }

        private void Initialize()
        {
            this.SetKeyElements(_keyElements);
            // The (short) cast matters: SqlTop is read back as a short, so the stored value must
            // have that type.
            this.Fill("SqlTop", (short)0);
            // Stores the default sort order, matching the DefaultValue of the SortDesc property.
            this.Fill("SortDesc", false);
        }

        /// <summary>
        /// Gets FetchFactor.
        /// </summary>
        public int FetchFactor { get; set; }

        /// <inheritdoc />
        public override ComparableEnum<Enumerations.Country> Country { get { return Enumerations.Country.All; } set { } }

        /// <summary>
        /// The name that indentifies this datasource uniquely within the package.
        /// </summary>
        [MetadataProperty(IsIndex = true)]
        public string Name
        {
            get { return GetValue<string>("Name"); }
            set
            {
                this["Name"] = value;
                // Only Name raises a key-change notice here, although PartnerId and PackageId are
                // also key elements.
                OnKeyChanged();
            }
        }

        /// <summary>
        /// The total count of data sources rows in the datasource.
        /// </summary>
        [MetadataProperty(DefaultValue = 0)]
        public short SqlTop
        {
            // A negative value is rejected by Validate.
            get { return GetValue<short>("SqlTop"); }
            set { this["SqlTop"] = value; }
        }

        /// <summary>
        /// Gets or sets the name of the sort field name.
        /// </summary>
        [MetadataProperty()]
        public string SortFieldName
        {
            get {
                return this.GetValue<string>("SortFieldName");
            }

            set
            {
                this["SortFieldName"] = value;
            }
        }

        /// <summary>
        /// Gets or sets a value indicating whether sort desc.
        /// </summary>
        [MetadataProperty(DefaultValue = false)]
        public bool SortDesc
        {
            get {
                return this.GetValue<bool>("SortDesc");
            }

            set
            {
                this["SortDesc"] = value;
            }
        }

        /// <summary>
        /// The user defined fields that can be used in the UI
        /// </summary>
        [MetadataProperty()]
        public UserDefinedFields UserDefinedFields
        {
            get
            {
                return base.GetChild<UserDefinedFields>(
                    "UserDefinedFields",
                    () => { return new UserDefinedFields(); });
            }

            set
            {
                base.SetChild<UserDefinedFields>(value, "UserDefinedFields");
            }
        }

        /// <summary>
        /// Gets or sets a value indicating whether the Database used for this DataSource is a global database.
        /// When this setting is no set (which is default), user db is expected.
        /// If this propery is set to true and VIPO shall not look for the user db.
        /// </summary>
        [MetadataProperty()]
        public bool UseGlobalDatabase
        {
            get
            {
                return this.GetValue<bool>("UseGlobalDatabase");
            }

            set
            {
                this["UseGlobalDatabase"] = value;
            }
        }

        #region Smart Client SQL Support
        /// <summary>
        /// Gets or sets the key field name 1, same as <seealso cref="PackageId"/>.
        /// </summary>
        [MetadataProperty()]
        public string KeyFieldName1
        {
            get
            {
                return this.GetValue<string>("KeyFieldName1");
            }

            set
            {
                this["KeyFieldName1"] = value;
            }
        }

        /// <summary>
        /// Gets or sets the key field name 2, same as <seealso cref="PartnerId" />.
        /// </summary>
        [MetadataProperty()]
        public string KeyFieldName2
        {
            get
            {
                return this.GetValue<string>("KeyFieldName2");
            }

            set
            {
                this["KeyFieldName2"] = value;
            }
        }

        /// <summary>
        /// Gets or sets the key field name 3, same as <seealso cref="Record"/>.
        /// </summary>
        [MetadataProperty()]
        public string KeyFieldName3
        {
            get
            {
                return this.GetValue<string>("KeyFieldName3");
            }

            set
            {
                this["KeyFieldName3"] = value;
            }
        }

        /// <summary>
        /// Gets or sets the key field name 4, same as <seealso cref="User"/>.
        /// </summary>
        [MetadataProperty()]
        public string KeyFieldName4
        {
            get
            {
                return this.GetValue<string>("KeyFieldName4");
            }

            set
            {
                this["KeyFieldName4"] = value;
            }
        }

        /// <summary>
        /// Gets or sets the key field name 5, same as <seealso cref="Country"/>.
        /// </summary>
        [MetadataProperty()]
        public string KeyFieldName5
        {
            get
            {
                return this.GetValue<string>("KeyFieldName5");
            }

            set
            {
                this["KeyFieldName5"] = value;
            }
        }

        /// <summary>
        /// Gets or sets the key field name 6, same as <seealso cref="Language"/>.
        /// </summary>
        [MetadataProperty()]
        public string KeyFieldName6
        {
            get
            {
                return this.GetValue<string>("KeyFieldName6");
            }

            set
            {
                this["KeyFieldName6"] = value;
            }
        }

        /// <summary>
        /// Gets or sets the key field name 7.
        /// </summary>
        [MetadataProperty()]
        public string KeyFieldName7
        {
            get
            {
                return this.GetValue<string>("KeyFieldName7");
            }

            set
            {
                this["KeyFieldName7"] = value;
            }
        }

        /// <summary>
        /// Gets or sets the key field name 8.
        /// </summary>
        [MetadataProperty()]
        public string KeyFieldName8
        {
            get
            {
                return this.GetValue<string>("KeyFieldName8");
            }

            set
            {
                this["KeyFieldName8"] = value;
            }
        }

        /// <summary>
        /// Gets or sets the key field name 9.
        /// </summary>
        [MetadataProperty()]
        public string KeyFieldName9
        {
            get
            {
                return this.GetValue<string>("KeyFieldName9");
            }

            set
            {
                this["KeyFieldName9"] = value;
            }
        }
        #endregion
        #region Validation

        /// <inheritdoc />
        public override void Validate()
        {
            // Name is checked first, then the other properties, and the base validation runs last,
            // so any field errors are raised before the inherited checks.
            this.Validate("Name");
            // Title and UserDefinedFields have no case in the switch below, so they get only the
            // base validation.
            this.Validate("Title");
            this.Validate("UserDefinedFields");
            this.Validate("SqlTop");
            this.Validate("SortFieldName");
            this.Validate("KeyFieldName1");
            this.Validate("KeyFieldName2");
            this.Validate("KeyFieldName3");
            this.Validate("KeyFieldName4");
            this.Validate("KeyFieldName5");
            this.Validate("KeyFieldName6");
            this.Validate("KeyFieldName7");
            this.Validate("KeyFieldName8");
            this.Validate("KeyFieldName9");
            base.Validate();
        }

        /// <inheritdoc />
        public override SortedList<string, ValidationException>
            EvalValidate()
        {
            // Base results are collected first, then each property result is added into the same
            // sorted list.
            var results = base.EvalValidate();
            this.EvalValidate(results, "Name");
            this.EvalValidate(results, "Title");
            this.EvalValidate(results, "UserDefinedFields");
            this.EvalValidate(results, "SqlTop");
            this.EvalValidate(results, "SortFieldName");
            this.EvalValidate(results, "KeyFieldName1");
            this.EvalValidate(results, "KeyFieldName2");
            this.EvalValidate(results, "KeyFieldName3");
            this.EvalValidate(results, "KeyFieldName4");
            this.EvalValidate(results, "KeyFieldName5");
            this.EvalValidate(results, "KeyFieldName6");
            this.EvalValidate(results, "KeyFieldName7");
            this.EvalValidate(results, "KeyFieldName8");
            this.EvalValidate(results, "KeyFieldName9");
            return results;
        }

        /// <inheritdoc />
        public override void Validate(string propertyName)
        {
            base.Validate(propertyName);
            switch (propertyName)
            {
                case "Name":
                    ValidationHelper.ValidateName("Name", this.Name, true);
                    break;
                case "SqlTop":
                    // SqlTop must be zero or greater. Zero is the default filled at construction.
                    ValidationHelper.ValidateNegativeValue("SqlTop", this.SqlTop);
                    break;
                case "SortFieldName":
                    ValidationHelper.ValidateName("SortFieldName", this.SortFieldName, true);
                    break;
                case "KeyFieldName1":
                    // Every key field name is limited to 50 characters and to valid name
                    // characters. The nine cases are identical except for their index.
                    ValidationHelper.StringLengthValidation("KeyFieldName1", this.KeyFieldName1, 50);
                    ValidationHelper.ValidateNameChars("KeyFieldName1", KeyFieldName1);
                    break;
                case "KeyFieldName2":
                    ValidationHelper.StringLengthValidation("KeyFieldName2", this.KeyFieldName2, 50);
                    ValidationHelper.ValidateNameChars("KeyFieldName2", KeyFieldName2);
                    break;
                case "KeyFieldName3":
                    ValidationHelper.StringLengthValidation("KeyFieldName3", this.KeyFieldName3, 50);
                    ValidationHelper.ValidateNameChars("KeyFieldName3", KeyFieldName3);
                    break;
                case "KeyFieldName4":
                    ValidationHelper.StringLengthValidation("KeyFieldName4", this.KeyFieldName4, 50);
                    ValidationHelper.ValidateNameChars("KeyFieldName4", KeyFieldName4);
                    break;
                case "KeyFieldName5":
                    ValidationHelper.StringLengthValidation("KeyFieldName5", this.KeyFieldName5, 50);
                    ValidationHelper.ValidateNameChars("KeyFieldName5", KeyFieldName5);
                    break;
                case "KeyFieldName6":
                    ValidationHelper.StringLengthValidation("KeyFieldName6", this.KeyFieldName6, 50);
                    ValidationHelper.ValidateNameChars("KeyFieldName6", KeyFieldName6);
                    break;
                case "KeyFieldName7":
                    ValidationHelper.StringLengthValidation("KeyFieldName7", this.KeyFieldName7, 50);
                    ValidationHelper.ValidateNameChars("KeyFieldName7", KeyFieldName7);
                    break;
                case "KeyFieldName8":
                    ValidationHelper.StringLengthValidation("KeyFieldName8", this.KeyFieldName8, 50);
                    ValidationHelper.ValidateNameChars("KeyFieldName8", KeyFieldName8);
                    break;
                case "KeyFieldName9":
                    ValidationHelper.StringLengthValidation("KeyFieldName9", this.KeyFieldName9, 50);
                    ValidationHelper.ValidateNameChars("KeyFieldName9", KeyFieldName9);
                    break;
            }
        }

        /// <summary>
        /// The GetKeyFieldValue method.
        /// </summary>
        /// <param name="keyFieldNameIndex">
        /// The key field name index.
        /// </param>
        /// <returns>
        /// The <see cref="string"/>.
        /// </returns>
        public string GetKeyFieldValue(int keyFieldNameIndex)
        {
            // Only indexes 1 to 9 match a key field property. Any other value, such as 0 or 10,
            // returns an empty string and is not treated as an error.
            if (keyFieldNameIndex < 1 || keyFieldNameIndex > 9)
            {
                return string.Empty;
            }

            // The index is in the range 1 to 9 here, so "KeyFieldName" + 3 reads KeyFieldName3.
            string result = this.GetValue<string>("KeyFieldName" + keyFieldNameIndex);
            // Callers never get null: a missing or empty value becomes string.Empty, the same as
            // an index outside 1 to 9.
            return string.IsNullOrEmpty(result) == false
                       ? result
                       : string.Empty;
        }

        #endregion Validation

        #region Overloaded methods

        /// <inheritdoc />
        public override string ToString()
        {
            // KeyValue comes from the base class and shows the combined key.
            return string.Format("DataSourceSetting: Name={0}, KeyValue={1}", this.Name, this.KeyValue);
        }

        #endregion
    }
}
