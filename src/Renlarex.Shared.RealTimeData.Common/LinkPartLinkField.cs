using JetBrains.Annotations;
using Renlarex.Core.Data;
using Renlarex.Shared.RealTimeData.Common.Exceptions;
using Renlarex.Shared.RealTimeData.Common.MetadataSchema;
using System;
using System.Collections.Generic;

namespace Renlarex.Shared.RealTimeData.Common
{
    /// <summary>
    ///   Data structure class for a link part's link field.
    /// </summary>
    [Serializable]
    [MetadataType]
    public class LinkPartLinkField : FieldElement
    {
        /// <summary>
        ///   Number of default values used internally.
        /// </summary>
        private const int DefaultValuesCount = 6;

        /// <summary>
        ///   Default constructor.
        /// </summary>
        public LinkPartLinkField()
            : this(0, 0)
        {
        }

        /// <summary>
        ///   Constructor which sets data capacity.
        /// </summary>
        /// <param name="capacity"> Capacity of the values collection. </param>
        /// <param name="childrenCapacity"> Capacit of the childern collection. </param>
        public LinkPartLinkField(int capacity, int childrenCapacity)
            : base(capacity + DefaultValuesCount, childrenCapacity)
        {
            // As with ListPartField, only these constructors seed the defaults; the container
            // constructor keeps stored values.
            Initialize();
        }

        /// <param name="container"> Container that contains the property data. </param>
        public LinkPartLinkField(IDataContainerElement container)
            : base(container)
        {
        }

        private void Initialize()
        {
            // Set defaults for values. These values will be removed when they do not match the default anymore.
            Fill(MetadataConstants.Type, (short)0);
            Fill(MetadataConstants.FilterIndex, (short)0);
            Fill(MetadataConstants.TrafficLight, Enumerations.TrafficLightType.Disabled);
            Fill(MetadataConstants.TrafficLightValuation, Enumerations.TrafficLightValuation.BigRed);
            Fill(MetadataConstants.IsTrafficLightLimitGreenInclusive, true);
            Fill(MetadataConstants.IsTrafficLightLimitYellowInclusive, true);
        }

        [MetadataProperty(DefaultValue = 0)]
        public short Type
        {
            get
            {
                return GetValue<short>(MetadataConstants.Type);
            }
            set
            {
                this[MetadataConstants.Type] = value;
            }
        }

        /// <summary>
        ///   filter index. 
        /// </summary>
        [MetadataProperty(DefaultValue = 0)]
        public short FilterIndex
        {
            get
            {
                return GetValue<short>(MetadataConstants.FilterIndex);
            }
            set
            {
                this[MetadataConstants.FilterIndex] = value;
            }
        }

        /// <summary>
        ///   Validates all properties. Thereby all mandatory properties are required.
        /// </summary>
        public override void Validate()
        {
            Validate(MetadataConstants.Name);
            Validate(MetadataConstants.Type);
            Validate(MetadataConstants.FilterIndex);
            Validate(MetadataConstants.TrafficLight);
            Validate(MetadataConstants.TrafficLightValuation);
        }

        public override SortedList<string, ValidationException> EvalValidate()
        {
            var errors = base.EvalValidate();

            EvalValidate(errors, MetadataConstants.Name);
            EvalValidate(errors, MetadataConstants.Type);
            EvalValidate(errors, MetadataConstants.FilterIndex);
            EvalValidate(errors, MetadataConstants.TrafficLight);
            EvalValidate(errors, MetadataConstants.TrafficLightValuation);

            return errors;
        }

        /// <summary>
        ///   Validates the property of the list part field given as parameter.
        /// </summary>
        /// <param name="propertyName"> Name of the property to validate. </param>
        public override void Validate(string propertyName)
        {
            base.Validate(propertyName);

            switch (propertyName)
            {
                case MetadataConstants.Type:
                    // A zero type counts as missing.
                    if (Type == 0)
                    {
                        throw new ValidationNullException(MetadataConstants.Type);
                    }

                    // less-equals: list-column, actions, progress
                    // greater-equals: nested part types
                    // always equals: list part type 99
                    ValidationHelper.ValidateRange(MetadataConstants.Type, Type, -1, 99);
                    break;

                case MetadataConstants.FilterIndex:
                    // Only the filter type -1 uses the filter index, and then it must be between
                    // 1 and 9; any other type must leave FilterIndex at 0.
                    if (Type != -1 && FilterIndex != 0)
                    {
                        throw new ValidationException(MetadataConstants.FilterIndex, FilterIndex, Properties.Resources.Error_ValueHasToBeZeroFormat(propertyName));
                    }

                    if (Type == -1)
                    {
                        ValidationHelper.ValidateRange(MetadataConstants.FilterIndex, FilterIndex, 1, 9);
                    }

                    break;

                case MetadataConstants.TrafficLight:
                    // Link fields accept only the Disabled and AfterValue styles, so
                    // AsCellBackground and any other style are rejected here.
                    if (TrafficLight != Enumerations.TrafficLightType.Disabled
                        && TrafficLight != Enumerations.TrafficLightType.AfterValue)
                    {
                        throw new ValidationException(MetadataConstants.TrafficLight, TrafficLight, Properties.Resources.Error_PropertyValueCanOnlyBeXorYFormat(propertyName, "'Disabled (0)'", "'AfterValue (2)'"));
                    }

                    break;

                case MetadataConstants.TrafficLightValuation:
                    if (TrafficLight > Enumerations.TrafficLightType.Disabled && TrafficLightValuation == Enumerations.TrafficLightValuation.Undefined)
                    {
                        throw new ValidationNullException(MetadataConstants.TrafficLightValuation);
                    }

                    break;
            }
        }

        /// <inheritdoc />
        public override string ToString()
        {
            return string.Format("LinkPartLinkField: Name={0}", Name);
        }
    }

    /// <summary>
    ///   Dynamic list data structure class for all belonging link part fields.
    /// </summary>
    [Serializable]
    public class LinkPartLinkFields : DataContainerSet<LinkPartLinkField>
    {
        public LinkPartLinkFields()
        {
        }

        /// <param name="element"> Element that contains the properties. </param>
        public LinkPartLinkFields(IDataContainerElement element)
            : base(element)
        {
        }

        /// <inheritdoc />
        public override string ToString()
        {
            return string.Format("LinkPartLinkFields: Count={0}", Count);
        }
    }
}
