/*
 * Stores PartnerId and PackageId in the underlying data container under their own names, and their
 * setters recompose KeyValue through OnKeyChanged. Validation works one property name at a time.
 * Each property is checked only when it appears among the key elements, so key elements must be
 * set before validating. EvalValidate gathers the first error per property into one sorted list,
 * while the obsolete Validate throws instead.
 */
using System;
using System.Collections.Generic;
using Renlarex.Core.Tools;
using Renlarex.Shared.RealTimeData.Common.Exceptions;
using Renlarex.Shared.RealTimeData.Common.MetadataSchema;
using Renlarex.Shared.RealTimeData.Common.SDataContractAttributes;
using Renlarex.Core.Data;

namespace Renlarex.Shared.RealTimeData.Common
{
    /// <summary>
    /// Adds PartnerId and PackageId, each of which recomposes the key when set.
    /// </summary>
    [Serializable]
    public abstract class PackageBase : MetadataElement
    {
        protected PackageBase()
        {}

        protected PackageBase(int capacity, int childrenCapacity)
            : base(capacity, childrenCapacity)
        {}

        protected PackageBase(IDataContainerElement container)
            : base(container)
        {}

        [SDataProperty(Nillable = false, minOccurs = 0, IsMandatory = true, Label = "Partner-Kennung")]
        [MetadataProperty]
        public string PartnerId
        {
            get { return GetValue<string>("PartnerId"); }
            set
            {
                this["PartnerId"] = value;
                // Recompose straight away so KeyValue never lags behind a changed key part.
                OnKeyChanged();
            }
        }


        [SDataProperty(Nillable = false, minOccurs = 0, IsMandatory = true, Label="Lösungs-Kennung")]
        [MetadataProperty]
        public string PackageId
        {
            get { return GetValue<string>("PackageId"); }
            set
            {
                // The value is written before OnKeyChanged so the recomposed key reads the new
                // PackageId, not the old one.
                this["PackageId"] = value;
                OnKeyChanged();
            }
        }


        [Obsolete("Use EvalValidate instead")]
        public override void Validate()
        {
            // Each call may throw, so a failing PartnerId check stops PackageId from being checked
            // at all.
            Validate("PartnerId");
            Validate("PackageId");
        }

        public override SortedList<string, ValidationException> EvalValidate()
        {
            // EvalValidate(string) turns any exception into a returned ValidationException, so a
            // failing property is listed here rather than thrown.
            var result = base.EvalValidate();

            EvalValidate(result, "PartnerId");
            EvalValidate(result, "PackageId");

            return result;
        }

        public override void Validate(string propertyName)
        {
            // The base checks run first. Names other than the two cases below get no further
            // checks.
            base.Validate(propertyName);

            switch (propertyName)
            {
                case "PackageId":

                    // The checks apply only when PackageId is a key element: not null, at most 20
                    // characters, and a valid name.
                    if (IsKeyElement("PackageId"))
                    {
                        // If a helper throws, the later checks for this property are skipped.
                        ValidationHelper.NullValidation("PackageId", PackageId);
                        ValidationHelper.StringLengthValidation("PackageId", PackageId, MetadataConstants.MaxPackageIdLength);
                        ValidationHelper.ValidateName("PackageId", PackageId, true);
                    }
                    break;
                case "PartnerId":
                    
                    // When PartnerId is a key element it must be non-null and at most 10
                    // characters.
                    if(IsKeyElement("PartnerId"))
                    {
                        ValidationHelper.NullValidation("PartnerId", PartnerId);
                        ValidationHelper.StringLengthValidation("PartnerId", PartnerId, MetadataConstants.MaxPartnerIdLength);
                    }
                    break;
            }
        }
    }
}
