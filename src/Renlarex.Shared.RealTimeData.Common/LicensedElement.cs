/*
 * Adds a country and two pairs of application name and option flags to a package element, stores
 * them in the container under their property names, and validates them. The country always ends up
 * with a value: the capacity constructor fills it with All, and the container constructor replaces
 * None with All. Validate(string) checks one property at a time and runs the base check first.
 * Validate() calls it for the four license properties and stops at the first failure, while
 * EvalValidate adds one entry per failing property to the list it gets from the base.
 */
using System;
using System.Collections.Generic;
using Renlarex.Core.Data;
using Renlarex.Shared.RealTimeData.Common.Exceptions;
using Renlarex.Shared.RealTimeData.Common.MetadataSchema;
using Renlarex.Shared.RealTimeData.Common.Properties;

namespace Renlarex.Shared.RealTimeData.Common
{
    [Serializable]
    public abstract class LicensedElement : PackageBase, ILicensedElement
    {
        /// <summary>
        /// One extra value slot is added to the requested capacity for the Country entry that the
        /// constructor fills.
        /// </summary>
        private const int DefaultValuesCount = 1;
        public LicensedElement()
            : this(0, 0)
        {}

        public LicensedElement(int capacity, int childrenCapacity)
            : base(capacity + DefaultValuesCount, childrenCapacity)
        {
            Fill("Country", Enumerations.Country.All);
        }

        public LicensedElement(IDataContainerElement container)
            : base(container)
        {
            // A loaded container whose country reads as None is changed to All, so an instance
            // built this way never keeps None.
            if (Country.Value == Enumerations.Country.None)
            {
                Fill("Country", Enumerations.Country.All);
            }
        }

        [MetadataProperty(IsIndex = true, DefaultValue = Enumerations.Country.All)]
        public virtual ComparableEnum<Enumerations.Country> Country
        {
            // The stored entry is the plain enum. The getter reads it as Enumerations.Country, and
            // the setter unwraps Value, so the wrapper object itself is never put in the
            // container.
            get { return GetValue<Enumerations.Country>("Country"); }
            set { this["Country"] = value.Value; }
        }

        [MetadataProperty(IsIndex = true)]
        public string LicenseApplication
        {
            get { return GetValue<string>("LicenseApplication"); }
            set { this["LicenseApplication"] = value; }
        }

        [MetadataProperty(IsIndex = true, DefaultValue = 0)]
        public int LicenseOptionFlags
        {
            get { return GetValue<int>("LicenseOptionFlags"); }
            set { this["LicenseOptionFlags"] = value; }
        }

        [MetadataProperty(IsIndex = true)]
        public string SageLicenseApplication
        {
            get { return GetValue<string>("SageLicenseApplication"); }
            set { this["SageLicenseApplication"] = value; }
        }

        [MetadataProperty(IsIndex=true, DefaultValue = 0)]
        public int SageLicenseOptionFlags
        {
            get { return GetValue<int>("SageLicenseOptionFlags"); }
            set { this["SageLicenseOptionFlags"] = value; }
        }



        /// <summary>
        /// This does not call base.Validate(), but each Validate(name) call below still runs the
        /// base check for that name before its own rule.
        /// </summary>
        public override void Validate()
        {
            Validate("LicenseApplication");
            Validate("LicenseOptionFlags");
            Validate("SageLicenseApplication");
            Validate("SageLicenseOptionFlags");
        }

        public override SortedList<string, ValidationException> EvalValidate()
        {
            var result = base.EvalValidate();

            EvalValidate(result, "LicenseApplication");
            EvalValidate(result, "LicenseOptionFlags");
            EvalValidate(result, "SageLicenseApplication");
            EvalValidate(result, "SageLicenseOptionFlags");

            return result;
        }

        public override void Validate(string propertyName)
        {
            base.Validate(propertyName);

            switch (propertyName)
            {
                case "LicenseApplication":
                    // An empty or null name is allowed; only a non-empty name is length-checked,
                    // with 20 passed to the helper as the limit.
                    if (!string.IsNullOrEmpty(LicenseApplication))
                    {
                        ValidationHelper.StringLengthValidation("LicenseApplication", LicenseApplication, 20);
                    }
                    break;
                case "LicenseOptionFlags":
                    // Flags require a name. For example, flags 4 with an empty LicenseApplication
                    // throw, while flags 0 pass whatever the name. The empty string is the message
                    // prefix argument, which the second pair fills with its own text.
                    if ((LicenseOptionFlags != 0) && string.IsNullOrEmpty(LicenseApplication))
                    {
                        throw new ValidationException("LicenseOptionFlags", LicenseOptionFlags,
                                                      string.Format(Resources.Error_LicenseOptionFlags, ""));
                    }
                    break;
                case "SageLicenseApplication":
                    if (!string.IsNullOrEmpty(SageLicenseApplication))
                    {
                        ValidationHelper.StringLengthValidation("SageLicenseApplication", SageLicenseApplication, 20);
                    }
                    break;
                case "SageLicenseOptionFlags":
                    // The same rule applies to the second pair, using its own flags and name and
                    // putting a prefix string into the message.
                    if ((SageLicenseOptionFlags != 0) && string.IsNullOrEmpty(SageLicenseApplication))
                    {
                        throw new ValidationException("LicenseOptionFlags", SageLicenseOptionFlags,
                                                      string.Format(Resources.Error_LicenseOptionFlags, "Sage-"));
                    }
                    break;
            }
        }

        public override string ToString()
        {
            return string.Format("LicensedElement: KeyValue={0}", KeyValue);
        }
    }
}
