using System;
using System.Collections.Generic;

using Renlarex.Core.Data;
using Renlarex.Shared.RealTimeData.Common.Exceptions;
using Renlarex.Shared.RealTimeData.Common.MetadataSchema;
using Renlarex.Shared.RealTimeData.Common.Properties;

namespace Renlarex.Shared.RealTimeData.Common
{
	[Serializable]
	[MetadataType]
    public class MultiDataEditPartField : DataPartField
    {
        #region Private
        /// <summary>
        /// Added to the caller's capacity so room is reserved for the values filled by SetDefaults.
        /// </summary>
        private const int DefaultValuesCount = 7;
        #endregion Private

        #region Construction
		public MultiDataEditPartField()
			: this(0, 0)
		{
        }

        public MultiDataEditPartField(int capacity, int childrenCapacity)
            : base(capacity + DefaultValuesCount, childrenCapacity)
        {
            SetDefaults();
        }

        /// <summary>
        /// Binds to an existing container element and skips SetDefaults, so no defaults are filled
        /// on this path.
        /// </summary>
        public MultiDataEditPartField(IDataContainerElement container)
            : base(container)
        { }

        /// <summary>
        /// Runs only from the capacity constructor, which the parameterless one reaches through
        /// this(0, 0). IsMainField and DataClassAllowMultiselect are not seeded here.
        /// </summary>
        private void SetDefaults()
        {
            Fill("Type", Enumerations.UserInterfaceFieldType.Field);
		    Fill("Width", 6);
			Fill("IsTemplatesCommon", false);
		    Fill("IsLabelVisible", true);
            Fill("Position", 0);
            Fill("LineNumber", 1);
            Fill("IsDisabled", false);
            Fill("IsTabStop", true);
        }
        #endregion Construction

        #region Properties
        // Width is the number of field boxes of 25 pixels width that the field will occupy; at most 24 field boxes can be used.
		[MetadataProperty]
		public int Width
		{
		    get { return GetValue<int>("Width"); }
		    set { this["Width"] = value; }
		}

        public double WidthInPixels
        {
            get
            {
                // Width 0 yields double.MaxValue rather than 0 pixels. Otherwise the int product
                // is returned: Width 6 gives 150, and the allowed maximum of 24 gives 600.
                if (Width == 0)
                {
                    return double.MaxValue;
                }

                return Width * 25;
            }
        }

		[MetadataProperty]
		public bool IsTemplatesCommon
		{
		    get { return GetValue<bool>("IsTemplatesCommon"); }
		    set { this["IsTemplatesCommon"] = value; }
		}

		[MetadataProperty]
		public bool IsLabelVisible
		{
		    get { return GetValue<bool>("IsLabelVisible"); }
		    set { this["IsLabelVisible"] = value; }
		}

        [MetadataProperty]
        public int LineNumber
        {
            get { return GetValue<int>("LineNumber"); }
            set { this["LineNumber"] = value; }
        }

		[MetadataProperty]
		public bool IsMainField
		{
		    get { return GetValue<bool>("IsMainField"); }
		    set { this["IsMainField"] = value; }
		}

        [MetadataProperty]
        public bool DataClassAllowMultiselect
        {
            get { return GetValue<bool>("DataClassAllowMultiselect"); }
            set { this["DataClassAllowMultiselect"] = value; }
        }

        [MetadataProperty]
        public Macros OnEnter
        {
            // GetChild is given a factory that builds an empty Macros, and the setter stores the
            // given value under the same key.
            get { return GetChild<Macros>("OnEnter", () => new Macros()); }
            set { SetChild(value, "OnEnter"); }
        }
		#endregion Properties

		#region Override
		/// <summary>
		/// IsTemplatesCommon has no case in the switch below, so its check comes only from
		/// base.Validate(propertyName).
		/// </summary>
		public override void Validate()
        {
            base.Validate();

			Validate("Type");
			Validate("Width");
			Validate("IsTemplatesCommon");
            Validate("Position");
            Validate("LineNumber");
        }

        /// <summary>
        /// Starts from the list produced by base.EvalValidate, runs the per-property evaluation for
        /// the same five names as Validate, and returns that list.
        /// </summary>
        public override SortedList<string, ValidationException> EvalValidate()
        {
            SortedList<string, ValidationException> exceptions = base.EvalValidate();

			EvalValidate(exceptions, "Type");
			EvalValidate(exceptions, "Width");
			EvalValidate(exceptions, "IsTemplatesCommon");
            EvalValidate(exceptions, "Position");
            EvalValidate(exceptions, "LineNumber");

            return exceptions;
        }

        public override void Validate(string propertyName)
        {
            base.Validate(propertyName);

            switch (propertyName)
            {
                case "Position":
                    ValidationHelper.ValidateNegativeValue("Position", Position);
                    break;
                case "LineNumber":
                    // Inclusive range 0 to 5: LineNumber 5 passes, while 6 or -1 throws.
                    if (LineNumber < 0 || LineNumber > 5)
                    {
                        throw new ValidationException(propertyName, LineNumber, Resources.InvalidLineNumberRange);
                    }
                    break;
                case "Width":
                    // Inclusive range 0 to 24 boxes, matching the limit in the Width comment. 0 is
                    // allowed and maps to double.MaxValue in WidthInPixels.
                    if (Width < 0 || Width > 24)
                    {
                        throw new ValidationException(propertyName, Width, Resources.InvalidRasterWidth);
                    }
                    break;
                case "Type":
                    // Every field type except Child passes this check.
                    if (Type == Enumerations.UserInterfaceFieldType.Child)
                    {
                        throw new ValidationException(propertyName, Type, Resources.TypeNotSupportedForMultiDataEditPartFields);
                    }
                    break;
            }
        }

        public override string ToString()
        {
            return string.Format("MultiDataEditPartField: Name={0}", Name);
        }
        #endregion Override
    }
}
