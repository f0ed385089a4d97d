/*
 * Describes one field in a pivot layout and keeps its settings as named values in the inherited
 * container. The size-based constructors preset eleven defaults, while the container constructor
 * takes every value from the given container. Several properties hide base members with new, and
 * the ComparableEnum properties store the unwrapped enum. Validate(string) always runs the base
 * check first and then applies rules that read other properties, so the SubType and ValueNumber
 * checks depend on Type and each license flag check depends on its application name. Validate
 * stops at the first failing property, while EvalValidate passes every listed name into the list
 * from base.EvalValidate.
 */
using System;
using System.Collections.Generic;
using Renlarex.Core.Data;
using Renlarex.Shared.RealTimeData.Common.Exceptions;
using Renlarex.Shared.RealTimeData.Common.MetadataSchema;

namespace Renlarex.Shared.RealTimeData.Common
{
    [Serializable]
    [MetadataType]
    public class PivotPartField : FieldElement, ILicensedElement
    {
        /// <summary>
        /// Equals the number of Fill calls in Initialize and is added to the requested capacity so
        /// that the defaults fit.
        /// </summary>
        private const int DefaultValuesCount = 11;

        public PivotPartField()
            : this(0, 0)
        {
        }

        public PivotPartField(int capacity, int childrenCapacity)
            : base(capacity + DefaultValuesCount, childrenCapacity)
        {
            this.Initialize();
        }

        /// <summary>
        /// Does not call Initialize, so no defaults are filled; every value, including Type and
        /// Width, comes from the container.
        /// </summary>
        public PivotPartField(IDataContainerElement container)
            : base(container)
        {
        }

        private void Initialize()
        {
            // These defaults pass the rules together: Type OtherFields with SubType Sum and
            // ValueNumber 0 satisfies the SubType and ValueNumber checks, and Width 80 lies within
            // 10 to 600.
            this.Fill("Type", Enumerations.PivotPartFieldType.OtherFields);
            this.Fill("SubType", Enumerations.PivotPartFieldSubType.Sum);
            this.Fill("Width", 80);
            this.Fill("Visibility", Enumerations.Visibility.Visible);
            this.Fill("Position", 0);
            this.Fill("IsFavorite", false);
            this.Fill("Alignment", Enumerations.Alignment.Left);

            this.Fill("LicenseOptionFlags", 0);
            this.Fill("SageLicenseOptionFlags", 0);
            this.Fill("ValueNumber", 0);
            this.Fill("SortAscending", true);
        }

        /// <summary>
        /// Type for pivotable fields.
        /// </summary>
        [MetadataProperty]
        public new ComparableEnum<Enumerations.PivotPartFieldType> Type
        {
            get => GetValue<Enumerations.PivotPartFieldType>("Type");
            // Stores the underlying enum value rather than the ComparableEnum wrapper, and the
            // getter reads it back as the enum.
            set => this["Type"] = value.Value;
        }

        /// <summary>
        /// SubType (e.g. for Pivot-Values)
        /// </summary>
        [MetadataProperty]
        public new ComparableEnum<Enumerations.PivotPartFieldSubType> SubType
        {
            get => GetValue<Enumerations.PivotPartFieldSubType>("SubType");
            set => this["SubType"] = value.Value;
        }

        /// <summary>
        /// Sorting.
        /// </summary>
        [MetadataProperty]
        public new bool SortAscending
        {
            get => GetValue<bool>("SortAscending");
            set => this["SortAscending"] = value;
        }

        /// <summary>
        /// Value-Number.
        /// </summary>
        [MetadataProperty]
        public new int ValueNumber
        {
            get => GetValue<int>("ValueNumber");
            set => this["ValueNumber"] = value;
        }

		public ComparableEnum<Enumerations.Country> Country
		{
            // Not stored in the container: reads always yield Country.All and any assigned value
            // is discarded.
            get => Enumerations.Country.All;
            set { }
		}

        /// <summary>
        /// Gets or sets license application.
        /// </summary>
        [MetadataProperty]
        public new string LicenseApplication
        {
            get => GetValue<string>("LicenseApplication");
            set => this["LicenseApplication"] = value;
        }

        /// <summary>
        /// Gets or sets license option flags.
        /// </summary>
        [MetadataProperty]
        public new int LicenseOptionFlags
        {
            get => GetValue<int>("LicenseOptionFlags");
            set => this["LicenseOptionFlags"] = value;
        }

        /// <summary>
        /// Gets or sets sage license application.
        /// </summary>
        [MetadataProperty]
        public new string SageLicenseApplication
        {
            get => GetValue<string>("SageLicenseApplication");
            set => this["SageLicenseApplication"] = value;
        }

        /// <summary>
        /// Gets or sets sage license option flags.
        /// </summary>
        [MetadataProperty]
        public new int SageLicenseOptionFlags
        {
            get => GetValue<int>("SageLicenseOptionFlags");
            set => this["SageLicenseOptionFlags"] = value;
        }

        public override void Validate()
        {
            // Properties are checked one by one in this order; the first ValidationException ends
            // the run, so the later properties go unchecked.
            this.Validate("Name");
            this.Validate("Type");
            this.Validate("SubType");
            this.Validate("ValueNumber");
            this.Validate("Width");
            this.Validate("LicenseApplication");
            this.Validate("LicenseOptionFlags");
            this.Validate("SageLicenseApplication");
            this.Validate("SageLicenseOptionFlags");
        }

        public override SortedList<string, ValidationException> EvalValidate()
        {
            // Adds entries for the same nine names to the list returned by the base class.
            SortedList<string, ValidationException> list = base.EvalValidate();
            this.EvalValidate(list, "Name");
            this.EvalValidate(list, "Type");
            this.EvalValidate(list, "SubType");
            this.EvalValidate(list, "ValueNumber");
            this.EvalValidate(list, "Width");
            this.EvalValidate(list, "LicenseApplication");
            this.EvalValidate(list, "LicenseOptionFlags");
            this.EvalValidate(list, "SageLicenseApplication");
            this.EvalValidate(list, "SageLicenseOptionFlags");

            return list;
        }

        public override void Validate(string propertyName)
        {
            // The base check runs for every name before the rules below; names without a case
            // here, such as Name or Type, get only the base check.
            base.Validate(propertyName);
            switch (propertyName)
            {
                case "Width":
                    {
                        // Both bounds are inclusive: 10 and 600 pass, while 9 or 601 throw.
                        if (this.Width < 10 || this.Width > 600)
                        {
                            throw new ValidationException(propertyName, null, "Bitte vergeben Sie für die Breite einen Wert von 10 bis 600 Pixel.");
                        }

                        break;
                    }

                case "SubType":
                    {
                        // Any SubType other than Sum needs Type PivotValue; e.g. Type OtherFields
                        // passes with SubType Sum but throws with any other subtype. Because this
                        // reads Type, changing Type can make a stored SubType invalid.
                        if (this.Type != Enumerations.PivotPartFieldType.PivotValue && this.SubType != Enumerations.PivotPartFieldSubType.Sum)
                        {
                            throw new ValidationException(propertyName, null, "Der Untertyp darf nur für Pivot-Wert gesetzt werden.");
                        }

                        break;
                    }

                case "ValueNumber":
                    {
                        // Compares enum order: types ordered before OtherFields need a ValueNumber
                        // from 1 to 8, so 9 throws, while OtherFields and any later type need
                        // exactly 0.
                        if (this.Type < Enumerations.PivotPartFieldType.OtherFields)
                        {
                            if (this.ValueNumber < 1 || this.ValueNumber > 8)
                            {
                                throw new ValidationException(propertyName, null, "Bitte vergeben Sie den Wert für die Reihenfolge von 1 bis 8.");
                            }
                        }
                        else
                        {
                            if (this.ValueNumber != 0)
                            {
                                throw new ValidationException(
                                    propertyName,
                                    null,
                                    "Eine Reihenfolge darf nur für Pivot-Zeilenbeschriftungen, Pivot-Spaltenbeschriftungen und Pivot-Werte vergeben werden.");
                            }
                        }

                        break;
                    }

                case "LicenseApplication":
                    {
                        // A null or empty application name skips the check; otherwise
                        // StringLengthValidation is applied with a limit of 20.
                        if (!string.IsNullOrEmpty(this.LicenseApplication))
                        {
                            ValidationHelper.StringLengthValidation("LicenseApplication", this.LicenseApplication, 20);
                        }

                        break;
                    }

                case "LicenseOptionFlags":
                    {
                        // Flags must be non-zero only when an application name is set; e.g. name
                        // "A" with flags 0 throws, while no name with flags 0 passes.
                        if (!string.IsNullOrEmpty(this.LicenseApplication) && this.LicenseOptionFlags == 0)
                        {
                            throw new ValidationException("LicenseOptionFlags", this.LicenseOptionFlags, string.Format("{0} darf nicht 0 sein.", (object)"LicenseOptionFlags"));
                        }

                        break;
                    }

                case "SageLicenseApplication":
                    {
                        // The same length limit of 20, applied to the second license application
                        // name only when it is non-empty.
                        if (!string.IsNullOrEmpty(this.SageLicenseApplication))
                        {
                            ValidationHelper.StringLengthValidation("SageLicenseApplication", this.SageLicenseApplication, 20);
                        }

                        break;
                    }

                case "SageLicenseOptionFlags":
                    {
                        // Mirrors the rule above for the second license pair: a non-empty
                        // application name there requires non-zero flags.
                        if (!string.IsNullOrEmpty(this.SageLicenseApplication) && this.SageLicenseOptionFlags == 0)
                        {
                            throw new ValidationException("SageLicenseOptionFlags", this.SageLicenseOptionFlags, string.Format("{0} darf nicht 0 sein.", (object)"SageLicenseOptionFlags"));
                        }

                        break;
                    }
            }
        }

        public override string ToString()
        {
            return string.Format("PivotPartField: Name={0}", (object)this.Name);
        }
    }
}
